' Connects and disconnects a network share through the Windows mpr.dll API. ConectarCarpetaRed
' fills a NETRESOURCE, calls WNetAddConnection2 and writes the outcome to the console.
' DesconectarCarpetaRed passes a remote path to WNetCancelConnection2.
Imports System.Runtime.InteropServices

Module Red

    Private Const RESOURCETYPE_DISK = &H1

    ''' <summary>
    ''' The marshaller relies on these fields keeping the order and types of the native NETRESOURCE
    ''' layout, so they must not be reordered.
    ''' </summary>
    Private Structure NETRESOURCE
        Public dwScope As Integer
        Public dwType As Integer
        Public dwDisplayType As Integer
        Public dwUsage As Integer
        Public lpLocalName As String
        Public lpRemoteName As String
        Public lpComment As String
        Public lpProvider As String
    End Structure

    ' P/Invoke para WinAPI
    <DllImport("mpr.dll", EntryPoint:="WNetAddConnection2")>
    Private Function WNetAddConnection2(ByRef lpNetResource As NETRESOURCE, ByVal lpPassword As String, ByVal lpUsername As String, ByVal dwFlags As Integer) As Integer
    End Function

    <DllImport("mpr.dll", EntryPoint:="WNetCancelConnection2")>
    Private Function WNetCancelConnection2(ByVal lpName As String, ByVal dwFlags As Integer, ByVal fForce As Boolean) As Integer
    End Function

    ' Función para conectar a una carpeta de red
    Public Function ConectarCarpetaRed(ByVal rutaRed As String, ByVal usuario As String, ByVal clave As String) As Boolean
        Dim netResource As New NETRESOURCE()
        netResource.dwType = RESOURCETYPE_DISK
        ' lpLocalName stays Nothing, so the share is connected without assigning a drive letter.
        netResource.lpRemoteName = rutaRed

        ' The password goes before the user name, matching the native signature. Flags 0 leaves
        ' the connection out of the persistent profile, and a return of 0 means success.
        Dim resultado As Integer = WNetAddConnection2(netResource, clave, usuario, 0)

        If resultado = 0 Then
            ' Éxito
            Console.WriteLine("Conectado correctamente a " & rutaRed)
            Return True
        Else
            ' Error: aquí puedes consultar el código de error y mostrar un mensaje
            Console.WriteLine("Error al conectar a red. Código: " & resultado)
            Return False
        End If
    End Function

    ' Función para desconectar la conexión de red (opcional)
    Public Sub DesconectarCarpetaRed(ByVal rutaRed As String)
        ' fForce True drops the connection even when files are open, and the result code is
        ' ignored.
        WNetCancelConnection2(rutaRed, 0, True)
    End Sub

End Module
