' Filters the main menu strip as the user types in TextBoxBusMenu, while keeping the per-user
' access rules in force. On each text change the handler first rebuilds the base visibility of the
' menus from the VarAcceso, IDEmpleado and NOMBREACCESO values. It then takes one of two paths.
' With real text, it narrows the strip to permitted top-level menus whose caption, or one of whose
' direct sub-item captions, contains the text, ignoring case. With an empty box or the
' placeholder, it shows everything and reapplies the same access rules, which are written out a
' second time in that branch.
Partial Public Class MDIMenu
    Inherits Form

    Private Sub TextBoxBusMenu_TextChanged(sender As Object, e As EventArgs) Handles TextBoxBusMenu.TextChanged
        ' The reset step makes every top-level menu item visible before the access rules below
        ' hide and reopen them, so a menu hidden by a previous search does not carry into this
        ' run. Other item types on the strip and all sub-items are not touched here. The search
        ' loop and the restore branch set sub-items themselves.
        For Each item As ToolStripItem In MenuStrip.Items
            If TypeOf item Is ToolStripMenuItem Then
                item.Visible = True
            End If
        Next

        ' These ten menus start hidden and are reopened only by the checks that follow. Later
        ' blocks override earlier ones, so the level 6, 7 and 20 blocks at the end win over the
        ' shared lists above them.
        AdministraciónToolStripMenuItem.Visible = False
        DesarolloToolStripMenuItem.Visible = False
        ComercialToolStripMenuItem.Visible = False
        SGMToolStripMenuItem1.Visible = False
        MaestroToolStripMenuI.Visible = False
        EDUCAToolStripMenuItem.Visible = False
        GestiónToolStripMenuItem.Visible = False
        ToolStripMenuItem3.Visible = False
        RRHHToolStripMenuIregistro.Visible = False
        PeticionesUsuarioToolStripMenuItem.Visible = False

        ' Example for level 19: SGM is shown here and Outsourcing is hidden next. Preguntas,
        ' Administración and RRHH are then shown, and EDUCA stays hidden unless IDEmpleado is
        ' "440" or "5" or NOMBREACCESO is "Marcos". The level 19 block then keeps Desarollo,
        ' Comercial and Maestro hidden and shows Peticiones, ToolStripMenuItem3 and
        ' GestiónPeticiones.
        If VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "8" Or VarAcceso = "4" Or VarAcceso = "2" Or VarAcceso = "13" Or VarAcceso = "14" Or VarAcceso = "15" Or VarAcceso = "19" Then
            SGMToolStripMenuItem1.Visible = True
        End If

        ' Outsourcing is not in the reset list, so this handler hides it before the search only
        ' here and in the level 6, 7 and 20 blocks.
        If VarAcceso = "8" Or VarAcceso = "19" Then
            OutsourcingToolStripMenuItem.Visible = False
        End If

        If IDEmpleado = "443" Or VarAcceso = "19" Then
            PreguntasToolStripMenuItem2.Visible = True
        End If

        If VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "19" Then
            AdministraciónToolStripMenuItem.Visible = True
        End If

        ' EDUCA, like Preguntas above, can be opened by a single IDEmpleado or NOMBREACCESO value
        ' as well as by level. The same three kinds of test reappear in the search chain and in
        ' the restore branch.
        If VarAcceso = "10" Or VarAcceso = "3" Or VarAcceso = "12" Or VarAcceso = "1" Or IDEmpleado = "440" Or IDEmpleado = "5" Or NOMBREACCESO = "Marcos" Or VarAcceso = "77" Then
            EDUCAToolStripMenuItem.Visible = True
        End If

        If VarAcceso = "10" Or VarAcceso = "12" Or VarAcceso = "19" Then
            RRHHToolStripMenuIregistro.Visible = True
        End If

        ' Taken together with the lists above, level 10 ends with nine of the ten reset menus
        ' open. GestiónToolStripMenuItem is the one it does not get, because only level 20 reopens
        ' it.
        If VarAcceso = "10" Then
            DesarolloToolStripMenuItem.Visible = True
            PeticionesUsuarioToolStripMenuItem.Visible = True
            SGMToolStripMenuItem1.Visible = True
            ComercialToolStripMenuItem.Visible = True
            ToolStripMenuItem3.Visible = True
            ' GestiónPeticionesToolStripMenuItem is not in the reset list, so for levels other
            ' than 10 and 19 it keeps whatever visibility it already had.
            GestiónPeticionesToolStripMenuItem.Visible = True
            MaestroToolStripMenuI.Visible = True
        End If

        If VarAcceso = "19" Then
            DesarolloToolStripMenuItem.Visible = False
            PeticionesUsuarioToolStripMenuItem.Visible = True
            SGMToolStripMenuItem1.Visible = True
            ComercialToolStripMenuItem.Visible = False
            ToolStripMenuItem3.Visible = True
            GestiónPeticionesToolStripMenuItem.Visible = True
            MaestroToolStripMenuI.Visible = False
        End If

        ' Level 6 gains Comercial and loses Restauración, Informacion, Agenda, Varios and
        ' Outsourcing, none of which the reset list hides. Administración, Desarollo and SGM are
        ' already hidden for this level by the lists above.
        If VarAcceso = "6" Then
            ComercialToolStripMenuItem.Visible = True
            RestauraciónToolStripMenuItem.Visible = False
            InformacionToolStripMenuItem.Visible = False
            AgendaToolStripMenuItem.Visible = False
            VariosToolStripMenuItem.Visible = False
            AdministraciónToolStripMenuItem.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = False
        End If

        ' Level 7 keeps Agenda, ControlPorTrabajadores and Peticiones among the menus named here
        ' and also hides a set of status-bar labels. Nothing in this handler sets those labels
        ' back to visible, so they stay hidden even after the box is cleared.
        If VarAcceso = "7" Then
            ComercialToolStripMenuItem.Visible = False
            RestauraciónToolStripMenuItem.Visible = False
            InformacionToolStripMenuItem.Visible = False
            AgendaToolStripMenuItem.Visible = True
            VariosToolStripMenuItem.Visible = False
            AdministraciónToolStripMenuItem.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = False
            ControlPorTrabajadoresToolStripMenuItem1.Visible = True
            ToolStripStatusLabel4.Visible = False
            ToolStripStatusLabel5.Visible = False
            ToolStripStatusLabel7.Visible = False
            ToolStripStatusLabel8.Visible = False
            ToolStripStatusLabel9.Visible = False
            ToolStripStatusLabel10.Visible = False
            ToolStripStatusLabel11.Visible = False
            ToolStripStatusLabel12.Visible = False
            ToolStripStatusLabel15.Visible = False
            ToolStripStatusLabel16.Visible = False
            ToolStripStatusLabel17.Visible = False
            ToolStripStatusLabel18.Visible = False
            PeticionesUsuarioToolStripMenuItem.Visible = True
            ToolStripStatusLabel30.Visible = False
            CantNotasDpto.Visible = False
            ToolStripStatusLabel32.Visible = False
            ToolStripStatusLabel35.Visible = False
            ToolStripStatusLabel29.Visible = False
            ToolStripStatusLabel21.Visible = False
            ToolStripStatusLabel23.Visible = False
            ToolStripStatusLabel24.Visible = False
            ToolStripStatusLabel25.Visible = False
            ToolStripStatusLabel26.Visible = False
            ToolStripStatusLabel27.Visible = False
            ToolStripStatusLabel28.Visible = False
            ToolStripStatusLabel13.Visible = False
            ToolStripStatusLabel2.Visible = False
        End If

        ' Level 20 hides the same labels as level 7 plus ToolStripStatusLabel6 and
        ' ToolStripStatusLabel3. It opens GestiónToolStripMenuItem and ToolStripMenuItem3 instead
        ' of Agenda, ControlPorTrabajadores and Peticiones.
        If VarAcceso = "20" Then
            ComercialToolStripMenuItem.Visible = False
            RestauraciónToolStripMenuItem.Visible = False
            InformacionToolStripMenuItem.Visible = False
            AgendaToolStripMenuItem.Visible = False
            VariosToolStripMenuItem.Visible = False
            AdministraciónToolStripMenuItem.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = False
            ToolStripStatusLabel4.Visible = False
            ToolStripStatusLabel5.Visible = False
            ToolStripStatusLabel7.Visible = False
            ToolStripStatusLabel8.Visible = False
            ToolStripStatusLabel9.Visible = False
            ToolStripStatusLabel10.Visible = False
            ToolStripStatusLabel11.Visible = False
            ToolStripStatusLabel12.Visible = False
            ToolStripStatusLabel13.Visible = False
            ToolStripStatusLabel2.Visible = False
            ToolStripStatusLabel15.Visible = False
            ToolStripStatusLabel16.Visible = False
            ToolStripStatusLabel17.Visible = False
            ToolStripStatusLabel18.Visible = False
            GestiónToolStripMenuItem.Visible = True
            ToolStripStatusLabel30.Visible = False
            CantNotasDpto.Visible = False
            OutsourcingToolStripMenuItem.Visible = False
            ToolStripStatusLabel32.Visible = False
            ToolStripStatusLabel35.Visible = False
            ToolStripStatusLabel29.Visible = False
            ToolStripStatusLabel21.Visible = False
            ToolStripStatusLabel23.Visible = False
            ToolStripStatusLabel24.Visible = False
            ToolStripStatusLabel25.Visible = False
            ToolStripStatusLabel26.Visible = False
            ToolStripStatusLabel27.Visible = False
            ToolStripStatusLabel28.Visible = False
            ToolStripStatusLabel6.Visible = False
            ToolStripStatusLabel3.Visible = False
            ToolStripMenuItem3.Visible = True
        End If
        ' Lower-casing both the typed text and each caption below makes the match
        ' case-insensitive. For example, typing "BUSCAR..." gives "buscar...", which the next test
        ' treats like the placeholder.
        Dim textoBuscado As String = TextBoxBusMenu.Text.ToLower()

        ' Any other text, even one letter, filters the strip. A search for "a" keeps every
        ' permitted menu whose caption, or any direct sub-item caption, contains an a.
        If textoBuscado <> "" And textoBuscado <> "buscar..." Then
            Dim encontrado As Boolean = False

            ' Menús principales que el nivel de acceso permite mostrar
            Dim menusPermitidos As New List(Of ToolStripMenuItem)()
            ' Available reports the item's own visibility setting even while the strip is not on
            ' screen, unlike the Visible getter. The list therefore records exactly which
            ' top-level menus the access rules left open. It must be built before the next loop
            ' hides every menu, or that information is lost.
            For Each item As ToolStripItem In MenuStrip.Items
                If TypeOf item Is ToolStripMenuItem AndAlso item.Available Then
                    menusPermitidos.Add(DirectCast(item, ToolStripMenuItem))
                End If
            Next

            ' Recorrer elementos para mostrar solo los resultados
            For Each item As ToolStripItem In MenuStrip.Items
                ' Items on the strip that are not ToolStripMenuItem are skipped and keep their
                ' current visibility.
                If TypeOf item Is ToolStripMenuItem Then
                    Dim menuItem As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)

                    ' Ocultar el menú principal inicialmente
                    menuItem.Visible = False

                    ' Mostrar si coincide con la búsqueda
                    If menuItem.Text.ToLower().Contains(textoBuscado) AndAlso menusPermitidos.Contains(menuItem) Then
                        ' This is reached only when the caption matches and the menu is in
                        ' menusPermitidos. A matching menu closed by the access rules falls to the
                        ' Else and does not count as found on its own.
                        encontrado = True
                        menuItem.Visible = True
                        ' Each matching top-level menu is selected in turn, so with several
                        ' matches the last one in strip order stays selected until
                        ' TextBoxBusMenu.Select runs at the end.
                        menuItem.Select()
                    Else
                        menuItem.Visible = False ' Ocultar si no hay coincidencia
                    End If

                    ' Si el menú principal tiene hijos, ajustarlos también
                    Dim subvisible As Integer = 0
                    ' Only direct DropDownItems are searched, and deeper submenus are neither
                    ' matched nor hidden. A parent can become visible here even when its own
                    ' caption did not match. A later sub-item that does not match hides only
                    ' itself, never the parent.
                    For Each subItem As ToolStripItem In menuItem.DropDownItems
                        ' A sub-item with an empty caption never contains a non-empty search
                        ' string, so it is hidden during any search.
                        If subItem.Text.ToLower().Contains(textoBuscado) Then
                            encontrado = True
                            ' The sub-item is shown regardless of access level. Whether its parent
                            ' is shown is decided by the chain below, and the first matching
                            ' branch wins.
                            subItem.Visible = True
                            ' Parents are recognised by comparing captions with the named menus'
                            ' Text, not by reference. Two top-level menus with the same caption
                            ' would therefore be treated alike.
                            If (VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "19") And menuItem.Text = AdministraciónToolStripMenuItem.Text Then
                                menuItem.Visible = True
                            ElseIf (VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "8" Or VarAcceso = "4" Or VarAcceso = "2" Or VarAcceso = "13" Or VarAcceso = "14" Or VarAcceso = "15" Or VarAcceso = "19") And menuItem.Text = SGMToolStripMenuItem1.Text Then
                                menuItem.Visible = True
                            ElseIf (VarAcceso = "8" Or VarAcceso = "2" Or VarAcceso = "19") And (menuItem.Text = RestauraciónToolStripMenuItem.Text Or menuItem.Text = InformacionToolStripMenuItem.Text Or menuItem.Text = AgendaToolStripMenuItem.Text Or menuItem.Text = SGMToolStripMenuItem1.Text Or menuItem.Text = VariosToolStripMenuItem.Text) Then
                                menuItem.Visible = True
                            ElseIf (IDEmpleado = "443" Or VarAcceso = "19") And menuItem.Text = PreguntasToolStripMenuItem2.Text Then
                                menuItem.Visible = True
                            ElseIf (VarAcceso = "10" Or VarAcceso = "3" Or VarAcceso = "12" Or VarAcceso = "1" Or IDEmpleado = "440" Or IDEmpleado = "5" Or NOMBREACCESO = "Marcos" Or VarAcceso = "77") And menuItem.Text = EDUCAToolStripMenuItem.Text Then
                                menuItem.Visible = True
                            ElseIf (VarAcceso = "10" Or VarAcceso = "12" Or VarAcceso = "19") And menuItem.Text = RRHHToolStripMenuIregistro.Text Then
                                menuItem.Visible = True
                            ElseIf VarAcceso = "6" And menuItem.Text = ComercialToolStripMenuItem.Text Then
                                menuItem.Visible = True
                            ElseIf (VarAcceso = "2" Or VarAcceso = "13" Or VarAcceso = "14") And (menuItem.Text = OutsourcingToolStripMenuItem.Text Or menuItem.Text = InformacionToolStripMenuItem.Text Or menuItem.Text = AgendaToolStripMenuItem.Text Or menuItem.Text = VariosToolStripMenuItem.Text Or menuItem.Text = SGMToolStripMenuItem1.Text) Then
                                menuItem.Visible = True
                            Else
                                If menusPermitidos.Contains(menuItem) Then
                                    menuItem.Visible = True
                                Else
                                    menuItem.Visible = False
                                End If
                                ' Only this path selects the parent whose sub-item matched. The
                                ' explicit branches above do not.
                                menuItem.Select()
                            End If

                        Else
                            ' Sub-items that do not match are hidden even under a parent that is
                            ' itself hidden, so the restore branch has to show them again when the
                            ' box is cleared.
                            subItem.Visible = False
                        End If
                    Next
                End If
            Next

            ' This runs on every TextChanged, so the message appears after each keystroke that
            ' leaves no match. For example, it appears again for each extra letter typed after a
            ' prefix that already failed.
            If Not encontrado Then
                MessageBox.Show("No se encontraron resultados.")
            End If
        Else
            ' Mostrar todos los menús y submenús si el cuadro está vacío o en el estado inicial
            For Each item As ToolStripItem In MenuStrip.Items
                ' Unlike the reset at the top, this shows every item on the strip, not only menu
                ' items, and then re-shows their direct sub-items.
                item.Visible = True
                If TypeOf item Is ToolStripMenuItem Then
                    Dim menuItem As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)

                    For Each subItem As ToolStripItem In menuItem.DropDownItems
                        ' Visible is read back just after being set to True. The WinForms getter
                        ' also requires the strip itself to be displayed, so sub-items are left as
                        ' they were while the strip is not shown.
                        If menuItem.Visible Then
                            subItem.Visible = True
                        End If
                    Next
                End If
            Next

            ' An empty box stays empty. Otherwise the text was the placeholder in some letter
            ' case, and it is rewritten as "Buscar...", so "BUSCAR..." becomes "Buscar...".
            ' Assigning a different value raises TextChanged again, so the handler runs once more
            ' down this same branch.
            If TextBoxBusMenu.Text = "" Then

                TextBoxBusMenu.Text = ""
            Else

                TextBoxBusMenu.Text = "Buscar..." ' Placeholder inicial

            End If

            ' The access rules are reapplied here because the show-all loop above opened every
            ' menu, including those the level must not see. The same ten menus are hidden first
            ' and reopened by level.
            AdministraciónToolStripMenuItem.Visible = False
            DesarolloToolStripMenuItem.Visible = False
            ComercialToolStripMenuItem.Visible = False
            SGMToolStripMenuItem1.Visible = False
            MaestroToolStripMenuI.Visible = False
            EDUCAToolStripMenuItem.Visible = False
            GestiónToolStripMenuItem.Visible = False
            ToolStripMenuItem3.Visible = False
            RRHHToolStripMenuIregistro.Visible = False
            PeticionesUsuarioToolStripMenuItem.Visible = False

            ' This list and the Preguntas condition leave out level 19, unlike the block at the
            ' top. When the box is emptied, level 19 gets Preguntas left as the show-all loop set
            ' it, and SGM shown only through its own block below. Keep both copies in step when
            ' changing levels.
            If VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "8" Or VarAcceso = "4" Or VarAcceso = "2" Or VarAcceso = "13" Or VarAcceso = "14" Or VarAcceso = "15" Then
                SGMToolStripMenuItem1.Visible = True
            End If

            If VarAcceso = "8" Or VarAcceso = "19" Then
                OutsourcingToolStripMenuItem.Visible = False
            End If

            If IDEmpleado = "443" Then
                PreguntasToolStripMenuItem2.Visible = True
            End If

            If VarAcceso = "10" Or VarAcceso = "5" Or VarAcceso = "77" Or VarAcceso = "19" Then
                AdministraciónToolStripMenuItem.Visible = True
            End If

            If VarAcceso = "10" Or VarAcceso = "3" Or VarAcceso = "12" Or VarAcceso = "1" Or IDEmpleado = "440" Or IDEmpleado = "5" Or NOMBREACCESO = "Marcos" Or VarAcceso = "77" Then
                EDUCAToolStripMenuItem.Visible = True
            End If

            If VarAcceso = "10" Or VarAcceso = "12" Or VarAcceso = "19" Then
                RRHHToolStripMenuIregistro.Visible = True
            End If

            If VarAcceso = "10" Then
                DesarolloToolStripMenuItem.Visible = True
                PeticionesUsuarioToolStripMenuItem.Visible = True
                SGMToolStripMenuItem1.Visible = True
                ComercialToolStripMenuItem.Visible = True
                ToolStripMenuItem3.Visible = True
                GestiónPeticionesToolStripMenuItem.Visible = True
            End If

            If VarAcceso = "19" Then
                DesarolloToolStripMenuItem.Visible = False
                PeticionesUsuarioToolStripMenuItem.Visible = True
                SGMToolStripMenuItem1.Visible = True
                ComercialToolStripMenuItem.Visible = False
                ToolStripMenuItem3.Visible = True
                GestiónPeticionesToolStripMenuItem.Visible = True
                MaestroToolStripMenuI.Visible = False
            End If

            ' Maestro for level 10 is set in its own block here rather than with the other level
            ' 10 menus. Levels 10 and 19 exclude each other, so placing it after the level 19
            ' block does not change the outcome.
            If VarAcceso = "10" Then
                MaestroToolStripMenuI.Visible = True
            End If
            If VarAcceso = "6" Then
                ComercialToolStripMenuItem.Visible = True
                RestauraciónToolStripMenuItem.Visible = False
                InformacionToolStripMenuItem.Visible = False
                AgendaToolStripMenuItem.Visible = False
                VariosToolStripMenuItem.Visible = False
                AdministraciónToolStripMenuItem.Visible = False
                OutsourcingToolStripMenuItem.Visible = False
                DesarolloToolStripMenuItem.Visible = False
                SGMToolStripMenuItem1.Visible = False
            End If

            ' The level 6, 7 and 20 blocks repeat the copies before the search line for line. A
            ' label hidden there is hidden again here, and clearing the box never brings it back.
            If VarAcceso = "7" Then
                ComercialToolStripMenuItem.Visible = False
                RestauraciónToolStripMenuItem.Visible = False
                InformacionToolStripMenuItem.Visible = False
                AgendaToolStripMenuItem.Visible = True
                VariosToolStripMenuItem.Visible = False
                AdministraciónToolStripMenuItem.Visible = False
                OutsourcingToolStripMenuItem.Visible = False
                DesarolloToolStripMenuItem.Visible = False
                SGMToolStripMenuItem1.Visible = False
                ControlPorTrabajadoresToolStripMenuItem1.Visible = True
                ToolStripStatusLabel4.Visible = False
                ToolStripStatusLabel5.Visible = False
                ToolStripStatusLabel7.Visible = False
                ToolStripStatusLabel8.Visible = False
                ToolStripStatusLabel9.Visible = False
                ToolStripStatusLabel10.Visible = False
                ToolStripStatusLabel11.Visible = False
                ToolStripStatusLabel12.Visible = False
                ToolStripStatusLabel15.Visible = False
                ToolStripStatusLabel16.Visible = False
                ToolStripStatusLabel17.Visible = False
                ToolStripStatusLabel18.Visible = False
                PeticionesUsuarioToolStripMenuItem.Visible = True
                ToolStripStatusLabel30.Visible = False
                CantNotasDpto.Visible = False
                ToolStripStatusLabel32.Visible = False
                ToolStripStatusLabel35.Visible = False
                ToolStripStatusLabel29.Visible = False
                ToolStripStatusLabel21.Visible = False
                ToolStripStatusLabel23.Visible = False
                ToolStripStatusLabel24.Visible = False
                ToolStripStatusLabel25.Visible = False
                ToolStripStatusLabel26.Visible = False
                ToolStripStatusLabel27.Visible = False
                ToolStripStatusLabel28.Visible = False
                ToolStripStatusLabel13.Visible = False
                ToolStripStatusLabel2.Visible = False
            End If

            ' This is the last rule applied. For level 20, GestiónToolStripMenuItem and
            ' ToolStripMenuItem3 end up as the only reset-list menus reopened, unless the
            ' IDEmpleado or NOMBREACCESO test above opened EDUCA.
            If VarAcceso = "20" Then
                ComercialToolStripMenuItem.Visible = False
                RestauraciónToolStripMenuItem.Visible = False
                InformacionToolStripMenuItem.Visible = False
                AgendaToolStripMenuItem.Visible = False
                VariosToolStripMenuItem.Visible = False
                AdministraciónToolStripMenuItem.Visible = False
                OutsourcingToolStripMenuItem.Visible = False
                DesarolloToolStripMenuItem.Visible = False
                SGMToolStripMenuItem1.Visible = False
                ToolStripStatusLabel4.Visible = False
                ToolStripStatusLabel5.Visible = False
                ToolStripStatusLabel7.Visible = False
                ToolStripStatusLabel8.Visible = False
                ToolStripStatusLabel9.Visible = False
                ToolStripStatusLabel10.Visible = False
                ToolStripStatusLabel11.Visible = False
                ToolStripStatusLabel12.Visible = False
                ToolStripStatusLabel13.Visible = False
                ToolStripStatusLabel2.Visible = False
                ToolStripStatusLabel15.Visible = False
                ToolStripStatusLabel16.Visible = False
                ToolStripStatusLabel17.Visible = False
                ToolStripStatusLabel18.Visible = False
                GestiónToolStripMenuItem.Visible = True
                ToolStripStatusLabel30.Visible = False
                CantNotasDpto.Visible = False
                OutsourcingToolStripMenuItem.Visible = False
                ToolStripStatusLabel32.Visible = False
                ToolStripStatusLabel35.Visible = False
                ToolStripStatusLabel29.Visible = False
                ToolStripStatusLabel21.Visible = False
                ToolStripStatusLabel23.Visible = False
                ToolStripStatusLabel24.Visible = False
                ToolStripStatusLabel25.Visible = False
                ToolStripStatusLabel26.Visible = False
                ToolStripStatusLabel27.Visible = False
                ToolStripStatusLabel28.Visible = False
                ToolStripStatusLabel6.Visible = False
                ToolStripStatusLabel3.Visible = False
                ToolStripMenuItem3.Visible = True
            End If
        End If
        ' Seleccionar el cuadro de búsqueda siempre
        TextBoxBusMenu.Select()
    End Sub
End Class
