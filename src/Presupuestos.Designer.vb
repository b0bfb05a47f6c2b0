Partial Class Presupuestos
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TexBCliente = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LblCosOfic = New System.Windows.Forms.Label()
        Me.LblCostoComplemento = New System.Windows.Forms.Label()
        Me.LblCostIndirectos = New System.Windows.Forms.Label()
        Me.LblTotalrespon = New System.Windows.Forms.Label()
        Me.LblAbtbaj = New System.Windows.Forms.Label()
        Me.lbl56horas = New System.Windows.Forms.Label()
        Me.LblSalarioVacaciones = New System.Windows.Forms.Label()
        Me.LBLSumSalarios = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LblCTIRespon = New System.Windows.Forms.Label()
        Me.LblMRespon = New System.Windows.Forms.Label()
        Me.TBMResponsable = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.LblCTCResponsable = New System.Windows.Forms.Label()
        Me.LblCTMatOfi = New System.Windows.Forms.Label()
        Me.LblCTComplemento = New System.Windows.Forms.Label()
        Me.LblCTIndirecto = New System.Windows.Forms.Label()
        Me.LblCTSalarios = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LblCostLibre3 = New System.Windows.Forms.Label()
        Me.TextBoxMOlibre3 = New System.Windows.Forms.TextBox()
        Me.LBLMOLibre3 = New System.Windows.Forms.Label()
        Me.LblCostLibre2 = New System.Windows.Forms.Label()
        Me.TextBoxMOlibre2 = New System.Windows.Forms.TextBox()
        Me.LBLMOLibre2 = New System.Windows.Forms.Label()
        Me.LblCostLibre1 = New System.Windows.Forms.Label()
        Me.TextBoxMOlibre1 = New System.Windows.Forms.TextBox()
        Me.LBLMOLibre1 = New System.Windows.Forms.Label()
        Me.LblCostoImpresora = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LblPapel = New System.Windows.Forms.Label()
        Me.LblCostPapel = New System.Windows.Forms.Label()
        Me.CheckBoxCostoPapel = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Lblcomlibre = New System.Windows.Forms.Label()
        Me.TBClibre = New System.Windows.Forms.TextBox()
        Me.LblLib = New System.Windows.Forms.Label()
        Me.LblCUniformidad = New System.Windows.Forms.Label()
        Me.CheckBoxUniformidad = New System.Windows.Forms.CheckBox()
        Me.LblUnifo = New System.Windows.Forms.Label()
        Me.LblPRL = New System.Windows.Forms.Label()
        Me.LblCPRL = New System.Windows.Forms.Label()
        Me.LblCVS = New System.Windows.Forms.Label()
        Me.CheckBoxPRL = New System.Windows.Forms.CheckBox()
        Me.CheckBoxVS = New System.Windows.Forms.CheckBox()
        Me.LblVS = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LblCIBajasAbsentismo = New System.Windows.Forms.Label()
        Me.LblSegSocVac = New System.Windows.Forms.Label()
        Me.LblSegSocial = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TBAbsentbaja = New System.Windows.Forms.TextBox()
        Me.LblAbstBajas = New System.Windows.Forms.Label()
        Me.LblAbsenstismoBajas = New System.Windows.Forms.Label()
        Me.Lbl56HorasSemanales = New System.Windows.Forms.Label()
        Me.Lbl56HS = New System.Windows.Forms.Label()
        Me.LblVacaciones = New System.Windows.Forms.Label()
        Me.CheckBox56horas = New System.Windows.Forms.CheckBox()
        Me.CheckBoxVacaciones = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LBLVSMonto = New System.Windows.Forms.Label()
        Me.TBVSalario = New System.Windows.Forms.TextBox()
        Me.LblVSalarios = New System.Windows.Forms.Label()
        Me.LBLMPluses = New System.Windows.Forms.Label()
        Me.TBpluses = New System.Windows.Forms.TextBox()
        Me.LBLpluses = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LblSalario = New System.Windows.Forms.Label()
        Me.TBSalario = New System.Windows.Forms.TextBox()
        Me.LblSalbruto = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxImpreToner = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LblCTOSup = New System.Windows.Forms.Label()
        Me.LblComplSup = New System.Windows.Forms.Label()
        Me.LblCISupTot = New System.Windows.Forms.Label()
        Me.LblTSResp = New System.Windows.Forms.Label()
        Me.LblSupABTot = New System.Windows.Forms.Label()
        Me.LblSup56h = New System.Windows.Forms.Label()
        Me.LblSSVaca = New System.Windows.Forms.Label()
        Me.Lblsumasupsalario = New System.Windows.Forms.Label()
        Me.LblCT4Sup = New System.Windows.Forms.Label()
        Me.TBCL4Sup = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.LabTotalesSuperv = New System.Windows.Forms.Label()
        Me.LblMRSup = New System.Windows.Forms.Label()
        Me.TBMRSup = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.LblCostIndSupCT = New System.Windows.Forms.Label()
        Me.LbCTMatOfic = New System.Windows.Forms.Label()
        Me.LblCTCISSup = New System.Windows.Forms.Label()
        Me.LblCTCISup = New System.Windows.Forms.Label()
        Me.LblCTSTSup = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LblCT3Sup = New System.Windows.Forms.Label()
        Me.TBCL3Sup = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.LblCT2Sup = New System.Windows.Forms.Label()
        Me.TBCL2Sup = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.LblCT1Sup = New System.Windows.Forms.Label()
        Me.TBCL1Sup = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.LblPbBSup = New System.Windows.Forms.Label()
        Me.CheckBPbBsup = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.LblCompLibSup = New System.Windows.Forms.Label()
        Me.TBCompLibSup = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.LblUnifmSup = New System.Windows.Forms.Label()
        Me.CheckBUnifSup = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.LblPRLSup = New System.Windows.Forms.Label()
        Me.LblCVSSup = New System.Windows.Forms.Label()
        Me.ChcBPRLSup = New System.Windows.Forms.CheckBox()
        Me.ChcBVSSup = New System.Windows.Forms.CheckBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.LblBASupCI = New System.Windows.Forms.Label()
        Me.LblSegSociVacSup = New System.Windows.Forms.Label()
        Me.LblSSCISup = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.TBABSup = New System.Windows.Forms.TextBox()
        Me.LblABSup = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Lbl56hSup = New System.Windows.Forms.Label()
        Me.CalVacSup = New System.Windows.Forms.Label()
        Me.CBSup56horas = New System.Windows.Forms.CheckBox()
        Me.Cbsupvac = New System.Windows.Forms.CheckBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.LblSVSalarios = New System.Windows.Forms.Label()
        Me.TBSVSalar = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.LblSupPluses = New System.Windows.Forms.Label()
        Me.TBSPluses = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.LblSalSup = New System.Windows.Forms.Label()
        Me.TBSBSup = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LblMTotalMOMozo = New System.Windows.Forms.Label()
        Me.LblCTComplem = New System.Windows.Forms.Label()
        Me.LblCITCompleto = New System.Windows.Forms.Label()
        Me.LblTSalMozo = New System.Windows.Forms.Label()
        Me.LblAbBMozo = New System.Windows.Forms.Label()
        Me.Lbl56HMozo = New System.Windows.Forms.Label()
        Me.LblSVMozo = New System.Windows.Forms.Label()
        Me.LBSSMozo = New System.Windows.Forms.Label()
        Me.CBMOfcAspiradoras = New System.Windows.Forms.CheckBox()
        Me.CBMOfcProductos = New System.Windows.Forms.CheckBox()
        Me.CBMOfcUtensilios = New System.Windows.Forms.CheckBox()
        Me.TBlMofcCLibre = New System.Windows.Forms.Label()
        Me.TBMOfcLibre1 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.LabTotalesMozo = New System.Windows.Forms.Label()
        Me.LblMargenMozo = New System.Windows.Forms.Label()
        Me.TBMargenMozo = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.LblCTCTMozo = New System.Windows.Forms.Label()
        Me.LblConcTotalMatOfic = New System.Windows.Forms.Label()
        Me.LblConcTotalComplem = New System.Windows.Forms.Label()
        Me.LblConcTotalIndirectos = New System.Windows.Forms.Label()
        Me.LblConcTotalSalario = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.LblMofcAspiradora = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.LblMofcProducto = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.LblMofcUtensilio = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.LblMofccarros = New System.Windows.Forms.Label()
        Me.CBMOfcCarros = New System.Windows.Forms.CheckBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.LblComLibreMozo = New System.Windows.Forms.Label()
        Me.TBComLibMozo = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.LblCompMozoUnif = New System.Windows.Forms.Label()
        Me.CBComMozoUnif = New System.Windows.Forms.CheckBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.LblCompMozoPRL = New System.Windows.Forms.Label()
        Me.LblcomVSMozo = New System.Windows.Forms.Label()
        Me.CBCompMozoPRL = New System.Windows.Forms.CheckBox()
        Me.CBVSMozo = New System.Windows.Forms.CheckBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.LblCIBaAbtesimo = New System.Windows.Forms.Label()
        Me.LblSegSocMozo = New System.Windows.Forms.Label()
        Me.LblCISSMozo = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.TBABMozo = New System.Windows.Forms.TextBox()
        Me.LblABMozo = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.LBLHSMozo = New System.Windows.Forms.Label()
        Me.LBLVSMozo = New System.Windows.Forms.Label()
        Me.CB56HMozo = New System.Windows.Forms.CheckBox()
        Me.CheckBVSMozo = New System.Windows.Forms.CheckBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.LbVSMozo = New System.Windows.Forms.Label()
        Me.TBVrsSalM = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.LblPlusesMozo = New System.Windows.Forms.Label()
        Me.TBPMozo = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.LBSMozo = New System.Windows.Forms.Label()
        Me.TBSalM = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LblSumTotCostOfc = New System.Windows.Forms.Label()
        Me.LblSumTotComp = New System.Windows.Forms.Label()
        Me.LblSumTotCI = New System.Windows.Forms.Label()
        Me.LblSumTotLimp = New System.Windows.Forms.Label()
        Me.LblASumAbsBajLimp = New System.Windows.Forms.Label()
        Me.Lbl56HorSemLimp = New System.Windows.Forms.Label()
        Me.LblSumSalarioVacaLimp = New System.Windows.Forms.Label()
        Me.LblSumaSalarLimp = New System.Windows.Forms.Label()
        Me.CheckBMOAspLimp = New System.Windows.Forms.CheckBox()
        Me.CheckBMOProdLimp = New System.Windows.Forms.CheckBox()
        Me.CheckBMOUtensLim = New System.Windows.Forms.CheckBox()
        Me.LblMOCosLibre1Limp = New System.Windows.Forms.Label()
        Me.TBMOCosteLibreLimp1 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LblTotalGenLimp = New System.Windows.Forms.Label()
        Me.LblMargLimp = New System.Windows.Forms.Label()
        Me.TBMargLimp = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.LblCTtotalesLimp = New System.Windows.Forms.Label()
        Me.LblCTMatLimp = New System.Windows.Forms.Label()
        Me.LblCTCompleLimp = New System.Windows.Forms.Label()
        Me.LblCTCostIndLimp = New System.Windows.Forms.Label()
        Me.LblCTSalTotLimp = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.LblMOAspLimp = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.LblMOProdLimp = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.LblMOUtenLimp = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.LblMOCarrosLimp = New System.Windows.Forms.Label()
        Me.CheckBMOCarrosLim = New System.Windows.Forms.CheckBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.LblCompLibreLimp = New System.Windows.Forms.Label()
        Me.TBComLibLim = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.LblCompUnifLimp = New System.Windows.Forms.Label()
        Me.CheckBComUnifLimp = New System.Windows.Forms.CheckBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.LblCompPRLLimp = New System.Windows.Forms.Label()
        Me.LblCompVSLim = New System.Windows.Forms.Label()
        Me.CheckBComPRLLimp = New System.Windows.Forms.CheckBox()
        Me.CheckBComVSLimp = New System.Windows.Forms.CheckBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.LblCIAbsentBajasLimp = New System.Windows.Forms.Label()
        Me.LblCISegSocVacLimp = New System.Windows.Forms.Label()
        Me.LblCISegSocialLimp = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.TBAusentbajasLimp = New System.Windows.Forms.TextBox()
        Me.LblAbsentBajasLimp = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Lbl56HSemLimp = New System.Windows.Forms.Label()
        Me.LblVacSustLimp = New System.Windows.Forms.Label()
        Me.CheckB56Horaslim = New System.Windows.Forms.CheckBox()
        Me.CheckBVacSusLimp = New System.Windows.Forms.CheckBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.LblVarSalaLimp = New System.Windows.Forms.Label()
        Me.TBLimpVartSal = New System.Windows.Forms.TextBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.LblSalPlusesLimp = New System.Windows.Forms.Label()
        Me.TBLimpSalPluses = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.LblSalarioBrutoLimp1 = New System.Windows.Forms.Label()
        Me.TBLimpSalBruto = New System.Windows.Forms.TextBox()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Lbltotalestodosmargenes = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.LblMargTotalLimpiadora = New System.Windows.Forms.Label()
        Me.LblMargTotalMozo = New System.Windows.Forms.Label()
        Me.LblMargTotalSupervisora = New System.Windows.Forms.Label()
        Me.LblMargTotalResponsable = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TBHabExternealizadas = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.LblPrecioHabitacion = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.LblPreXConcepOtrosCostes = New System.Windows.Forms.Label()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.LblPreXConcepLimpiadora = New System.Windows.Forms.Label()
        Me.LblPreXConcepMozo = New System.Windows.Forms.Label()
        Me.LblPreXConcepSupervisora = New System.Windows.Forms.Label()
        Me.LblPreXConcepResponsables = New System.Windows.Forms.Label()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.LblCPALimpiadora = New System.Windows.Forms.Label()
        Me.LblCPAMozo = New System.Windows.Forms.Label()
        Me.LblCPASupervisora = New System.Windows.Forms.Label()
        Me.LblCPARespon = New System.Windows.Forms.Label()
        Me.LblCostPersAnTotales = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.LblOCTotal = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TBOCDoble = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.TBOCBolGrande = New System.Windows.Forms.TextBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.TBOCBolPeque = New System.Windows.Forms.TextBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.TBOCRetraso = New System.Windows.Forms.TextBox()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.LblDiasTrab2 = New System.Windows.Forms.Label()
        Me.MTBDiasTrab = New System.Windows.Forms.MaskedTextBox()
        Me.LblRatioLimp = New System.Windows.Forms.Label()
        Me.LblRatioMozo = New System.Windows.Forms.Label()
        Me.LblRatioPaxcSuper = New System.Windows.Forms.Label()
        Me.LblRatResImput = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.TBRratioLimpiadora = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.TBRratioMozo = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.TBRratioSupervisora = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TBRratioRespImput = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Lbltothabano = New System.Windows.Forms.Label()
        Me.LblOcupac = New System.Windows.Forms.Label()
        Me.LblhabExt = New System.Windows.Forms.Label()
        Me.Lblporhabitaano = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.TBdeOcupacion = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 50)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1400, 560)
        Me.Panel2.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.GroupBox4)
        Me.Panel8.Controls.Add(Me.CheckBMOAspLimp)
        Me.Panel8.Controls.Add(Me.CheckBMOProdLimp)
        Me.Panel8.Controls.Add(Me.CheckBMOUtensLim)
        Me.Panel8.Controls.Add(Me.LblMOCosLibre1Limp)
        Me.Panel8.Controls.Add(Me.TBMOCosteLibreLimp1)
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Controls.Add(Me.Label24)
        Me.Panel8.Controls.Add(Me.LblTotalGenLimp)
        Me.Panel8.Controls.Add(Me.LblMargLimp)
        Me.Panel8.Controls.Add(Me.TBMargLimp)
        Me.Panel8.Controls.Add(Me.Label27)
        Me.Panel8.Controls.Add(Me.LblCTtotalesLimp)
        Me.Panel8.Controls.Add(Me.LblCTMatLimp)
        Me.Panel8.Controls.Add(Me.LblCTCompleLimp)
        Me.Panel8.Controls.Add(Me.LblCTCostIndLimp)
        Me.Panel8.Controls.Add(Me.LblCTSalTotLimp)
        Me.Panel8.Controls.Add(Me.Label43)
        Me.Panel8.Controls.Add(Me.Label52)
        Me.Panel8.Controls.Add(Me.Label56)
        Me.Panel8.Controls.Add(Me.Label57)
        Me.Panel8.Controls.Add(Me.Label62)
        Me.Panel8.Controls.Add(Me.LblMOAspLimp)
        Me.Panel8.Controls.Add(Me.Label66)
        Me.Panel8.Controls.Add(Me.LblMOProdLimp)
        Me.Panel8.Controls.Add(Me.Label76)
        Me.Panel8.Controls.Add(Me.LblMOUtenLimp)
        Me.Panel8.Controls.Add(Me.Label81)
        Me.Panel8.Controls.Add(Me.Label86)
        Me.Panel8.Controls.Add(Me.LblMOCarrosLimp)
        Me.Panel8.Controls.Add(Me.CheckBMOCarrosLim)
        Me.Panel8.Controls.Add(Me.Label91)
        Me.Panel8.Controls.Add(Me.Label94)
        Me.Panel8.Controls.Add(Me.LblCompLibreLimp)
        Me.Panel8.Controls.Add(Me.TBComLibLim)
        Me.Panel8.Controls.Add(Me.Label98)
        Me.Panel8.Controls.Add(Me.LblCompUnifLimp)
        Me.Panel8.Controls.Add(Me.CheckBComUnifLimp)
        Me.Panel8.Controls.Add(Me.Label100)
        Me.Panel8.Controls.Add(Me.Label105)
        Me.Panel8.Controls.Add(Me.LblCompPRLLimp)
        Me.Panel8.Controls.Add(Me.LblCompVSLim)
        Me.Panel8.Controls.Add(Me.CheckBComPRLLimp)
        Me.Panel8.Controls.Add(Me.CheckBComVSLimp)
        Me.Panel8.Controls.Add(Me.Label111)
        Me.Panel8.Controls.Add(Me.Label113)
        Me.Panel8.Controls.Add(Me.LblCIAbsentBajasLimp)
        Me.Panel8.Controls.Add(Me.LblCISegSocVacLimp)
        Me.Panel8.Controls.Add(Me.LblCISegSocialLimp)
        Me.Panel8.Controls.Add(Me.Label118)
        Me.Panel8.Controls.Add(Me.Label119)
        Me.Panel8.Controls.Add(Me.Label120)
        Me.Panel8.Controls.Add(Me.Label121)
        Me.Panel8.Controls.Add(Me.TBAusentbajasLimp)
        Me.Panel8.Controls.Add(Me.LblAbsentBajasLimp)
        Me.Panel8.Controls.Add(Me.Label124)
        Me.Panel8.Controls.Add(Me.Label127)
        Me.Panel8.Controls.Add(Me.Lbl56HSemLimp)
        Me.Panel8.Controls.Add(Me.LblVacSustLimp)
        Me.Panel8.Controls.Add(Me.CheckB56Horaslim)
        Me.Panel8.Controls.Add(Me.CheckBVacSusLimp)
        Me.Panel8.Controls.Add(Me.Label130)
        Me.Panel8.Controls.Add(Me.LblVarSalaLimp)
        Me.Panel8.Controls.Add(Me.TBLimpVartSal)
        Me.Panel8.Controls.Add(Me.Label132)
        Me.Panel8.Controls.Add(Me.LblSalPlusesLimp)
        Me.Panel8.Controls.Add(Me.TBLimpSalPluses)
        Me.Panel8.Controls.Add(Me.Label134)
        Me.Panel8.Controls.Add(Me.Label143)
        Me.Panel8.Controls.Add(Me.LblSalarioBrutoLimp1)
        Me.Panel8.Controls.Add(Me.TBLimpSalBruto)
        Me.Panel8.Controls.Add(Me.Label145)
        Me.Panel8.Controls.Add(Me.Label146)
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Location = New System.Drawing.Point(1040, 5)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(340, 1096)
        Me.Panel8.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LblSumTotCostOfc)
        Me.GroupBox4.Controls.Add(Me.LblSumTotComp)
        Me.GroupBox4.Controls.Add(Me.LblSumTotCI)
        Me.GroupBox4.Controls.Add(Me.LblSumTotLimp)
        Me.GroupBox4.Controls.Add(Me.LblASumAbsBajLimp)
        Me.GroupBox4.Controls.Add(Me.Lbl56HorSemLimp)
        Me.GroupBox4.Controls.Add(Me.LblSumSalarioVacaLimp)
        Me.GroupBox4.Controls.Add(Me.LblSumaSalarLimp)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(325, 148)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.Text = "Limpiadora"
        '
        'LblSumTotCostOfc
        '
        Me.LblSumTotCostOfc.AutoSize = False
        Me.LblSumTotCostOfc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSumTotCostOfc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSumTotCostOfc.Location = New System.Drawing.Point(8, 18)
        Me.LblSumTotCostOfc.Name = "LblSumTotCostOfc"
        Me.LblSumTotCostOfc.Size = New System.Drawing.Size(145, 20)
        Me.LblSumTotCostOfc.TabIndex = 3
        Me.LblSumTotCostOfc.Text = "0"
        '
        'LblSumTotComp
        '
        Me.LblSumTotComp.AutoSize = False
        Me.LblSumTotComp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSumTotComp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSumTotComp.Location = New System.Drawing.Point(163, 18)
        Me.LblSumTotComp.Name = "LblSumTotComp"
        Me.LblSumTotComp.Size = New System.Drawing.Size(145, 20)
        Me.LblSumTotComp.TabIndex = 4
        Me.LblSumTotComp.Text = "0"
        '
        'LblSumTotCI
        '
        Me.LblSumTotCI.AutoSize = False
        Me.LblSumTotCI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSumTotCI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSumTotCI.Location = New System.Drawing.Point(8, 44)
        Me.LblSumTotCI.Name = "LblSumTotCI"
        Me.LblSumTotCI.Size = New System.Drawing.Size(145, 20)
        Me.LblSumTotCI.TabIndex = 5
        Me.LblSumTotCI.Text = "0"
        '
        'LblSumTotLimp
        '
        Me.LblSumTotLimp.AutoSize = False
        Me.LblSumTotLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSumTotLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSumTotLimp.Location = New System.Drawing.Point(163, 44)
        Me.LblSumTotLimp.Name = "LblSumTotLimp"
        Me.LblSumTotLimp.Size = New System.Drawing.Size(145, 20)
        Me.LblSumTotLimp.TabIndex = 6
        Me.LblSumTotLimp.Text = "0"
        '
        'LblASumAbsBajLimp
        '
        Me.LblASumAbsBajLimp.AutoSize = False
        Me.LblASumAbsBajLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblASumAbsBajLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblASumAbsBajLimp.Location = New System.Drawing.Point(8, 70)
        Me.LblASumAbsBajLimp.Name = "LblASumAbsBajLimp"
        Me.LblASumAbsBajLimp.Size = New System.Drawing.Size(145, 20)
        Me.LblASumAbsBajLimp.TabIndex = 7
        Me.LblASumAbsBajLimp.Text = "0"
        '
        'Lbl56HorSemLimp
        '
        Me.Lbl56HorSemLimp.AutoSize = False
        Me.Lbl56HorSemLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl56HorSemLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl56HorSemLimp.Location = New System.Drawing.Point(163, 70)
        Me.Lbl56HorSemLimp.Name = "Lbl56HorSemLimp"
        Me.Lbl56HorSemLimp.Size = New System.Drawing.Size(145, 20)
        Me.Lbl56HorSemLimp.TabIndex = 8
        Me.Lbl56HorSemLimp.Text = "0"
        '
        'LblSumSalarioVacaLimp
        '
        Me.LblSumSalarioVacaLimp.AutoSize = False
        Me.LblSumSalarioVacaLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSumSalarioVacaLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSumSalarioVacaLimp.Location = New System.Drawing.Point(8, 96)
        Me.LblSumSalarioVacaLimp.Name = "LblSumSalarioVacaLimp"
        Me.LblSumSalarioVacaLimp.Size = New System.Drawing.Size(145, 20)
        Me.LblSumSalarioVacaLimp.TabIndex = 9
        Me.LblSumSalarioVacaLimp.Text = "0"
        '
        'LblSumaSalarLimp
        '
        Me.LblSumaSalarLimp.AutoSize = False
        Me.LblSumaSalarLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSumaSalarLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSumaSalarLimp.Location = New System.Drawing.Point(163, 96)
        Me.LblSumaSalarLimp.Name = "LblSumaSalarLimp"
        Me.LblSumaSalarLimp.Size = New System.Drawing.Size(145, 20)
        Me.LblSumaSalarLimp.TabIndex = 10
        Me.LblSumaSalarLimp.Text = "0"
        '
        'CheckBMOAspLimp
        '
        Me.CheckBMOAspLimp.AutoSize = True
        Me.CheckBMOAspLimp.UseVisualStyleBackColor = True
        Me.CheckBMOAspLimp.Location = New System.Drawing.Point(5, 160)
        Me.CheckBMOAspLimp.Name = "CheckBMOAspLimp"
        Me.CheckBMOAspLimp.TabIndex = 11
        Me.CheckBMOAspLimp.Text = "MOAspLimp"
        '
        'CheckBMOProdLimp
        '
        Me.CheckBMOProdLimp.AutoSize = True
        Me.CheckBMOProdLimp.UseVisualStyleBackColor = True
        Me.CheckBMOProdLimp.Location = New System.Drawing.Point(170, 160)
        Me.CheckBMOProdLimp.Name = "CheckBMOProdLimp"
        Me.CheckBMOProdLimp.TabIndex = 12
        Me.CheckBMOProdLimp.Text = "MOProdLimp"
        '
        'CheckBMOUtensLim
        '
        Me.CheckBMOUtensLim.AutoSize = True
        Me.CheckBMOUtensLim.UseVisualStyleBackColor = True
        Me.CheckBMOUtensLim.Location = New System.Drawing.Point(5, 186)
        Me.CheckBMOUtensLim.Name = "CheckBMOUtensLim"
        Me.CheckBMOUtensLim.TabIndex = 13
        Me.CheckBMOUtensLim.Text = "MOUtensLim"
        '
        'LblMOCosLibre1Limp
        '
        Me.LblMOCosLibre1Limp.AutoSize = False
        Me.LblMOCosLibre1Limp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMOCosLibre1Limp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMOCosLibre1Limp.Location = New System.Drawing.Point(170, 186)
        Me.LblMOCosLibre1Limp.Name = "LblMOCosLibre1Limp"
        Me.LblMOCosLibre1Limp.Size = New System.Drawing.Size(155, 20)
        Me.LblMOCosLibre1Limp.TabIndex = 14
        Me.LblMOCosLibre1Limp.Text = "0"
        '
        'TBMOCosteLibreLimp1
        '
        Me.TBMOCosteLibreLimp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBMOCosteLibreLimp1.Location = New System.Drawing.Point(5, 212)
        Me.TBMOCosteLibreLimp1.Name = "TBMOCosteLibreLimp1"
        Me.TBMOCosteLibreLimp1.Size = New System.Drawing.Size(155, 20)
        Me.TBMOCosteLibreLimp1.TabIndex = 15
        '
        'Label22
        '
        Me.Label22.AutoSize = False
        Me.Label22.Location = New System.Drawing.Point(170, 212)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(155, 20)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = ""
        '
        'Label24
        '
        Me.Label24.AutoSize = False
        Me.Label24.Location = New System.Drawing.Point(5, 238)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(155, 20)
        Me.Label24.TabIndex = 17
        Me.Label24.Text = ""
        '
        'LblTotalGenLimp
        '
        Me.LblTotalGenLimp.AutoSize = False
        Me.LblTotalGenLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTotalGenLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTotalGenLimp.Location = New System.Drawing.Point(170, 238)
        Me.LblTotalGenLimp.Name = "LblTotalGenLimp"
        Me.LblTotalGenLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblTotalGenLimp.TabIndex = 18
        Me.LblTotalGenLimp.Text = "0"
        '
        'LblMargLimp
        '
        Me.LblMargLimp.AutoSize = False
        Me.LblMargLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMargLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMargLimp.Location = New System.Drawing.Point(5, 264)
        Me.LblMargLimp.Name = "LblMargLimp"
        Me.LblMargLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblMargLimp.TabIndex = 19
        Me.LblMargLimp.Text = "0"
        '
        'TBMargLimp
        '
        Me.TBMargLimp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBMargLimp.Location = New System.Drawing.Point(170, 264)
        Me.TBMargLimp.Name = "TBMargLimp"
        Me.TBMargLimp.Size = New System.Drawing.Size(155, 20)
        Me.TBMargLimp.TabIndex = 20
        '
        'Label27
        '
        Me.Label27.AutoSize = False
        Me.Label27.Location = New System.Drawing.Point(5, 290)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(155, 20)
        Me.Label27.TabIndex = 21
        Me.Label27.Text = ""
        '
        'LblCTtotalesLimp
        '
        Me.LblCTtotalesLimp.AutoSize = False
        Me.LblCTtotalesLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTtotalesLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTtotalesLimp.Location = New System.Drawing.Point(170, 290)
        Me.LblCTtotalesLimp.Name = "LblCTtotalesLimp"
        Me.LblCTtotalesLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCTtotalesLimp.TabIndex = 22
        Me.LblCTtotalesLimp.Text = "0"
        '
        'LblCTMatLimp
        '
        Me.LblCTMatLimp.AutoSize = False
        Me.LblCTMatLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTMatLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTMatLimp.Location = New System.Drawing.Point(5, 316)
        Me.LblCTMatLimp.Name = "LblCTMatLimp"
        Me.LblCTMatLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCTMatLimp.TabIndex = 23
        Me.LblCTMatLimp.Text = "0"
        '
        'LblCTCompleLimp
        '
        Me.LblCTCompleLimp.AutoSize = False
        Me.LblCTCompleLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTCompleLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTCompleLimp.Location = New System.Drawing.Point(170, 316)
        Me.LblCTCompleLimp.Name = "LblCTCompleLimp"
        Me.LblCTCompleLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCTCompleLimp.TabIndex = 24
        Me.LblCTCompleLimp.Text = "0"
        '
        'LblCTCostIndLimp
        '
        Me.LblCTCostIndLimp.AutoSize = False
        Me.LblCTCostIndLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTCostIndLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTCostIndLimp.Location = New System.Drawing.Point(5, 342)
        Me.LblCTCostIndLimp.Name = "LblCTCostIndLimp"
        Me.LblCTCostIndLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCTCostIndLimp.TabIndex = 25
        Me.LblCTCostIndLimp.Text = "0"
        '
        'LblCTSalTotLimp
        '
        Me.LblCTSalTotLimp.AutoSize = False
        Me.LblCTSalTotLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTSalTotLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTSalTotLimp.Location = New System.Drawing.Point(170, 342)
        Me.LblCTSalTotLimp.Name = "LblCTSalTotLimp"
        Me.LblCTSalTotLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCTSalTotLimp.TabIndex = 26
        Me.LblCTSalTotLimp.Text = "0"
        '
        'Label43
        '
        Me.Label43.AutoSize = False
        Me.Label43.Location = New System.Drawing.Point(5, 368)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(155, 20)
        Me.Label43.TabIndex = 27
        Me.Label43.Text = ""
        '
        'Label52
        '
        Me.Label52.AutoSize = False
        Me.Label52.Location = New System.Drawing.Point(170, 368)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(155, 20)
        Me.Label52.TabIndex = 28
        Me.Label52.Text = ""
        '
        'Label56
        '
        Me.Label56.AutoSize = False
        Me.Label56.Location = New System.Drawing.Point(5, 394)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(155, 20)
        Me.Label56.TabIndex = 29
        Me.Label56.Text = ""
        '
        'Label57
        '
        Me.Label57.AutoSize = False
        Me.Label57.Location = New System.Drawing.Point(170, 394)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(155, 20)
        Me.Label57.TabIndex = 30
        Me.Label57.Text = ""
        '
        'Label62
        '
        Me.Label62.AutoSize = False
        Me.Label62.Location = New System.Drawing.Point(5, 420)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(155, 20)
        Me.Label62.TabIndex = 31
        Me.Label62.Text = ""
        '
        'LblMOAspLimp
        '
        Me.LblMOAspLimp.AutoSize = False
        Me.LblMOAspLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMOAspLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMOAspLimp.Location = New System.Drawing.Point(170, 420)
        Me.LblMOAspLimp.Name = "LblMOAspLimp"
        Me.LblMOAspLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblMOAspLimp.TabIndex = 32
        Me.LblMOAspLimp.Text = "0"
        '
        'Label66
        '
        Me.Label66.AutoSize = False
        Me.Label66.Location = New System.Drawing.Point(5, 446)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(155, 20)
        Me.Label66.TabIndex = 33
        Me.Label66.Text = ""
        '
        'LblMOProdLimp
        '
        Me.LblMOProdLimp.AutoSize = False
        Me.LblMOProdLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMOProdLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMOProdLimp.Location = New System.Drawing.Point(170, 446)
        Me.LblMOProdLimp.Name = "LblMOProdLimp"
        Me.LblMOProdLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblMOProdLimp.TabIndex = 34
        Me.LblMOProdLimp.Text = "0"
        '
        'Label76
        '
        Me.Label76.AutoSize = False
        Me.Label76.Location = New System.Drawing.Point(5, 472)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(155, 20)
        Me.Label76.TabIndex = 35
        Me.Label76.Text = ""
        '
        'LblMOUtenLimp
        '
        Me.LblMOUtenLimp.AutoSize = False
        Me.LblMOUtenLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMOUtenLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMOUtenLimp.Location = New System.Drawing.Point(170, 472)
        Me.LblMOUtenLimp.Name = "LblMOUtenLimp"
        Me.LblMOUtenLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblMOUtenLimp.TabIndex = 36
        Me.LblMOUtenLimp.Text = "0"
        '
        'Label81
        '
        Me.Label81.AutoSize = False
        Me.Label81.Location = New System.Drawing.Point(5, 498)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(155, 20)
        Me.Label81.TabIndex = 37
        Me.Label81.Text = ""
        '
        'Label86
        '
        Me.Label86.AutoSize = False
        Me.Label86.Location = New System.Drawing.Point(170, 498)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(155, 20)
        Me.Label86.TabIndex = 38
        Me.Label86.Text = ""
        '
        'LblMOCarrosLimp
        '
        Me.LblMOCarrosLimp.AutoSize = False
        Me.LblMOCarrosLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMOCarrosLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMOCarrosLimp.Location = New System.Drawing.Point(5, 524)
        Me.LblMOCarrosLimp.Name = "LblMOCarrosLimp"
        Me.LblMOCarrosLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblMOCarrosLimp.TabIndex = 39
        Me.LblMOCarrosLimp.Text = "0"
        '
        'CheckBMOCarrosLim
        '
        Me.CheckBMOCarrosLim.AutoSize = True
        Me.CheckBMOCarrosLim.UseVisualStyleBackColor = True
        Me.CheckBMOCarrosLim.Location = New System.Drawing.Point(170, 524)
        Me.CheckBMOCarrosLim.Name = "CheckBMOCarrosLim"
        Me.CheckBMOCarrosLim.TabIndex = 40
        Me.CheckBMOCarrosLim.Text = "MOCarrosLim"
        '
        'Label91
        '
        Me.Label91.AutoSize = False
        Me.Label91.Location = New System.Drawing.Point(5, 550)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(155, 20)
        Me.Label91.TabIndex = 41
        Me.Label91.Text = ""
        '
        'Label94
        '
        Me.Label94.AutoSize = False
        Me.Label94.Location = New System.Drawing.Point(170, 550)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(155, 20)
        Me.Label94.TabIndex = 42
        Me.Label94.Text = ""
        '
        'LblCompLibreLimp
        '
        Me.LblCompLibreLimp.AutoSize = False
        Me.LblCompLibreLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompLibreLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompLibreLimp.Location = New System.Drawing.Point(5, 576)
        Me.LblCompLibreLimp.Name = "LblCompLibreLimp"
        Me.LblCompLibreLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCompLibreLimp.TabIndex = 43
        Me.LblCompLibreLimp.Text = "0"
        '
        'TBComLibLim
        '
        Me.TBComLibLim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBComLibLim.Location = New System.Drawing.Point(170, 576)
        Me.TBComLibLim.Name = "TBComLibLim"
        Me.TBComLibLim.Size = New System.Drawing.Size(155, 20)
        Me.TBComLibLim.TabIndex = 44
        '
        'Label98
        '
        Me.Label98.AutoSize = False
        Me.Label98.Location = New System.Drawing.Point(5, 602)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(155, 20)
        Me.Label98.TabIndex = 45
        Me.Label98.Text = ""
        '
        'LblCompUnifLimp
        '
        Me.LblCompUnifLimp.AutoSize = False
        Me.LblCompUnifLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompUnifLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompUnifLimp.Location = New System.Drawing.Point(170, 602)
        Me.LblCompUnifLimp.Name = "LblCompUnifLimp"
        Me.LblCompUnifLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCompUnifLimp.TabIndex = 46
        Me.LblCompUnifLimp.Text = "0"
        '
        'CheckBComUnifLimp
        '
        Me.CheckBComUnifLimp.AutoSize = True
        Me.CheckBComUnifLimp.UseVisualStyleBackColor = True
        Me.CheckBComUnifLimp.Location = New System.Drawing.Point(5, 628)
        Me.CheckBComUnifLimp.Name = "CheckBComUnifLimp"
        Me.CheckBComUnifLimp.TabIndex = 47
        Me.CheckBComUnifLimp.Text = "ComUnifLimp"
        '
        'Label100
        '
        Me.Label100.AutoSize = False
        Me.Label100.Location = New System.Drawing.Point(170, 628)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(155, 20)
        Me.Label100.TabIndex = 48
        Me.Label100.Text = ""
        '
        'Label105
        '
        Me.Label105.AutoSize = False
        Me.Label105.Location = New System.Drawing.Point(5, 654)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(155, 20)
        Me.Label105.TabIndex = 49
        Me.Label105.Text = ""
        '
        'LblCompPRLLimp
        '
        Me.LblCompPRLLimp.AutoSize = False
        Me.LblCompPRLLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompPRLLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompPRLLimp.Location = New System.Drawing.Point(170, 654)
        Me.LblCompPRLLimp.Name = "LblCompPRLLimp"
        Me.LblCompPRLLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCompPRLLimp.TabIndex = 50
        Me.LblCompPRLLimp.Text = "0"
        '
        'LblCompVSLim
        '
        Me.LblCompVSLim.AutoSize = False
        Me.LblCompVSLim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompVSLim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompVSLim.Location = New System.Drawing.Point(5, 680)
        Me.LblCompVSLim.Name = "LblCompVSLim"
        Me.LblCompVSLim.Size = New System.Drawing.Size(155, 20)
        Me.LblCompVSLim.TabIndex = 51
        Me.LblCompVSLim.Text = "0"
        '
        'CheckBComPRLLimp
        '
        Me.CheckBComPRLLimp.AutoSize = True
        Me.CheckBComPRLLimp.UseVisualStyleBackColor = True
        Me.CheckBComPRLLimp.Location = New System.Drawing.Point(170, 680)
        Me.CheckBComPRLLimp.Name = "CheckBComPRLLimp"
        Me.CheckBComPRLLimp.TabIndex = 52
        Me.CheckBComPRLLimp.Text = "ComPRLLimp"
        '
        'CheckBComVSLimp
        '
        Me.CheckBComVSLimp.AutoSize = True
        Me.CheckBComVSLimp.UseVisualStyleBackColor = True
        Me.CheckBComVSLimp.Location = New System.Drawing.Point(5, 706)
        Me.CheckBComVSLimp.Name = "CheckBComVSLimp"
        Me.CheckBComVSLimp.TabIndex = 53
        Me.CheckBComVSLimp.Text = "ComVSLimp"
        '
        'Label111
        '
        Me.Label111.AutoSize = False
        Me.Label111.Location = New System.Drawing.Point(170, 706)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(155, 20)
        Me.Label111.TabIndex = 54
        Me.Label111.Text = ""
        '
        'Label113
        '
        Me.Label113.AutoSize = False
        Me.Label113.Location = New System.Drawing.Point(5, 732)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(155, 20)
        Me.Label113.TabIndex = 55
        Me.Label113.Text = ""
        '
        'LblCIAbsentBajasLimp
        '
        Me.LblCIAbsentBajasLimp.AutoSize = False
        Me.LblCIAbsentBajasLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCIAbsentBajasLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCIAbsentBajasLimp.Location = New System.Drawing.Point(170, 732)
        Me.LblCIAbsentBajasLimp.Name = "LblCIAbsentBajasLimp"
        Me.LblCIAbsentBajasLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCIAbsentBajasLimp.TabIndex = 56
        Me.LblCIAbsentBajasLimp.Text = "0"
        '
        'LblCISegSocVacLimp
        '
        Me.LblCISegSocVacLimp.AutoSize = False
        Me.LblCISegSocVacLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCISegSocVacLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCISegSocVacLimp.Location = New System.Drawing.Point(5, 758)
        Me.LblCISegSocVacLimp.Name = "LblCISegSocVacLimp"
        Me.LblCISegSocVacLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCISegSocVacLimp.TabIndex = 57
        Me.LblCISegSocVacLimp.Text = "0"
        '
        'LblCISegSocialLimp
        '
        Me.LblCISegSocialLimp.AutoSize = False
        Me.LblCISegSocialLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCISegSocialLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCISegSocialLimp.Location = New System.Drawing.Point(170, 758)
        Me.LblCISegSocialLimp.Name = "LblCISegSocialLimp"
        Me.LblCISegSocialLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblCISegSocialLimp.TabIndex = 58
        Me.LblCISegSocialLimp.Text = "0"
        '
        'Label118
        '
        Me.Label118.AutoSize = False
        Me.Label118.Location = New System.Drawing.Point(5, 784)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(155, 20)
        Me.Label118.TabIndex = 59
        Me.Label118.Text = ""
        '
        'Label119
        '
        Me.Label119.AutoSize = False
        Me.Label119.Location = New System.Drawing.Point(170, 784)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(155, 20)
        Me.Label119.TabIndex = 60
        Me.Label119.Text = ""
        '
        'Label120
        '
        Me.Label120.AutoSize = False
        Me.Label120.Location = New System.Drawing.Point(5, 810)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(155, 20)
        Me.Label120.TabIndex = 61
        Me.Label120.Text = ""
        '
        'Label121
        '
        Me.Label121.AutoSize = False
        Me.Label121.Location = New System.Drawing.Point(170, 810)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(155, 20)
        Me.Label121.TabIndex = 62
        Me.Label121.Text = ""
        '
        'TBAusentbajasLimp
        '
        Me.TBAusentbajasLimp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBAusentbajasLimp.Location = New System.Drawing.Point(5, 836)
        Me.TBAusentbajasLimp.Name = "TBAusentbajasLimp"
        Me.TBAusentbajasLimp.Size = New System.Drawing.Size(155, 20)
        Me.TBAusentbajasLimp.TabIndex = 63
        '
        'LblAbsentBajasLimp
        '
        Me.LblAbsentBajasLimp.AutoSize = False
        Me.LblAbsentBajasLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAbsentBajasLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblAbsentBajasLimp.Location = New System.Drawing.Point(170, 836)
        Me.LblAbsentBajasLimp.Name = "LblAbsentBajasLimp"
        Me.LblAbsentBajasLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblAbsentBajasLimp.TabIndex = 64
        Me.LblAbsentBajasLimp.Text = "0"
        '
        'Label124
        '
        Me.Label124.AutoSize = False
        Me.Label124.Location = New System.Drawing.Point(5, 862)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(155, 20)
        Me.Label124.TabIndex = 65
        Me.Label124.Text = ""
        '
        'Label127
        '
        Me.Label127.AutoSize = False
        Me.Label127.Location = New System.Drawing.Point(170, 862)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(155, 20)
        Me.Label127.TabIndex = 66
        Me.Label127.Text = ""
        '
        'Lbl56HSemLimp
        '
        Me.Lbl56HSemLimp.AutoSize = False
        Me.Lbl56HSemLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl56HSemLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl56HSemLimp.Location = New System.Drawing.Point(5, 888)
        Me.Lbl56HSemLimp.Name = "Lbl56HSemLimp"
        Me.Lbl56HSemLimp.Size = New System.Drawing.Size(155, 20)
        Me.Lbl56HSemLimp.TabIndex = 67
        Me.Lbl56HSemLimp.Text = "0"
        '
        'LblVacSustLimp
        '
        Me.LblVacSustLimp.AutoSize = False
        Me.LblVacSustLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblVacSustLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblVacSustLimp.Location = New System.Drawing.Point(170, 888)
        Me.LblVacSustLimp.Name = "LblVacSustLimp"
        Me.LblVacSustLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblVacSustLimp.TabIndex = 68
        Me.LblVacSustLimp.Text = "0"
        '
        'CheckB56Horaslim
        '
        Me.CheckB56Horaslim.AutoSize = True
        Me.CheckB56Horaslim.UseVisualStyleBackColor = True
        Me.CheckB56Horaslim.Location = New System.Drawing.Point(5, 914)
        Me.CheckB56Horaslim.Name = "CheckB56Horaslim"
        Me.CheckB56Horaslim.TabIndex = 69
        Me.CheckB56Horaslim.Text = "56Horaslim"
        '
        'CheckBVacSusLimp
        '
        Me.CheckBVacSusLimp.AutoSize = True
        Me.CheckBVacSusLimp.UseVisualStyleBackColor = True
        Me.CheckBVacSusLimp.Location = New System.Drawing.Point(170, 914)
        Me.CheckBVacSusLimp.Name = "CheckBVacSusLimp"
        Me.CheckBVacSusLimp.TabIndex = 70
        Me.CheckBVacSusLimp.Text = "VacSusLimp"
        '
        'Label130
        '
        Me.Label130.AutoSize = False
        Me.Label130.Location = New System.Drawing.Point(5, 940)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(155, 20)
        Me.Label130.TabIndex = 71
        Me.Label130.Text = ""
        '
        'LblVarSalaLimp
        '
        Me.LblVarSalaLimp.AutoSize = False
        Me.LblVarSalaLimp.Location = New System.Drawing.Point(170, 940)
        Me.LblVarSalaLimp.Name = "LblVarSalaLimp"
        Me.LblVarSalaLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblVarSalaLimp.TabIndex = 72
        Me.LblVarSalaLimp.Text = "VarSalaLimp"
        '
        'TBLimpVartSal
        '
        Me.TBLimpVartSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBLimpVartSal.Location = New System.Drawing.Point(5, 966)
        Me.TBLimpVartSal.Name = "TBLimpVartSal"
        Me.TBLimpVartSal.Size = New System.Drawing.Size(155, 20)
        Me.TBLimpVartSal.TabIndex = 73
        '
        'Label132
        '
        Me.Label132.AutoSize = False
        Me.Label132.Location = New System.Drawing.Point(170, 966)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(155, 20)
        Me.Label132.TabIndex = 74
        Me.Label132.Text = ""
        '
        'LblSalPlusesLimp
        '
        Me.LblSalPlusesLimp.AutoSize = False
        Me.LblSalPlusesLimp.Location = New System.Drawing.Point(5, 992)
        Me.LblSalPlusesLimp.Name = "LblSalPlusesLimp"
        Me.LblSalPlusesLimp.Size = New System.Drawing.Size(155, 20)
        Me.LblSalPlusesLimp.TabIndex = 75
        Me.LblSalPlusesLimp.Text = "SalPlusesLimp"
        '
        'TBLimpSalPluses
        '
        Me.TBLimpSalPluses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBLimpSalPluses.Location = New System.Drawing.Point(170, 992)
        Me.TBLimpSalPluses.Name = "TBLimpSalPluses"
        Me.TBLimpSalPluses.Size = New System.Drawing.Size(155, 20)
        Me.TBLimpSalPluses.TabIndex = 76
        '
        'Label134
        '
        Me.Label134.AutoSize = False
        Me.Label134.Location = New System.Drawing.Point(5, 1018)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(155, 20)
        Me.Label134.TabIndex = 77
        Me.Label134.Text = ""
        '
        'Label143
        '
        Me.Label143.AutoSize = False
        Me.Label143.Location = New System.Drawing.Point(170, 1018)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(155, 20)
        Me.Label143.TabIndex = 78
        Me.Label143.Text = ""
        '
        'LblSalarioBrutoLimp1
        '
        Me.LblSalarioBrutoLimp1.AutoSize = False
        Me.LblSalarioBrutoLimp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSalarioBrutoLimp1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSalarioBrutoLimp1.Location = New System.Drawing.Point(5, 1044)
        Me.LblSalarioBrutoLimp1.Name = "LblSalarioBrutoLimp1"
        Me.LblSalarioBrutoLimp1.Size = New System.Drawing.Size(155, 20)
        Me.LblSalarioBrutoLimp1.TabIndex = 79
        Me.LblSalarioBrutoLimp1.Text = "0"
        '
        'TBLimpSalBruto
        '
        Me.TBLimpSalBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBLimpSalBruto.Location = New System.Drawing.Point(170, 1044)
        Me.TBLimpSalBruto.Name = "TBLimpSalBruto"
        Me.TBLimpSalBruto.Size = New System.Drawing.Size(155, 20)
        Me.TBLimpSalBruto.TabIndex = 80
        '
        'Label145
        '
        Me.Label145.AutoSize = False
        Me.Label145.Location = New System.Drawing.Point(5, 1070)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(155, 20)
        Me.Label145.TabIndex = 81
        Me.Label145.Text = ""
        '
        'Label146
        '
        Me.Label146.AutoSize = False
        Me.Label146.Location = New System.Drawing.Point(170, 1070)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(155, 20)
        Me.Label146.TabIndex = 82
        Me.Label146.Text = ""
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.GroupBox3)
        Me.Panel7.Controls.Add(Me.CBMOfcAspiradoras)
        Me.Panel7.Controls.Add(Me.CBMOfcProductos)
        Me.Panel7.Controls.Add(Me.CBMOfcUtensilios)
        Me.Panel7.Controls.Add(Me.TBlMofcCLibre)
        Me.Panel7.Controls.Add(Me.TBMOfcLibre1)
        Me.Panel7.Controls.Add(Me.Label46)
        Me.Panel7.Controls.Add(Me.Label48)
        Me.Panel7.Controls.Add(Me.LabTotalesMozo)
        Me.Panel7.Controls.Add(Me.LblMargenMozo)
        Me.Panel7.Controls.Add(Me.TBMargenMozo)
        Me.Panel7.Controls.Add(Me.Label55)
        Me.Panel7.Controls.Add(Me.LblCTCTMozo)
        Me.Panel7.Controls.Add(Me.LblConcTotalMatOfic)
        Me.Panel7.Controls.Add(Me.LblConcTotalComplem)
        Me.Panel7.Controls.Add(Me.LblConcTotalIndirectos)
        Me.Panel7.Controls.Add(Me.LblConcTotalSalario)
        Me.Panel7.Controls.Add(Me.Label68)
        Me.Panel7.Controls.Add(Me.Label70)
        Me.Panel7.Controls.Add(Me.Label73)
        Me.Panel7.Controls.Add(Me.Label74)
        Me.Panel7.Controls.Add(Me.Label75)
        Me.Panel7.Controls.Add(Me.LblMofcAspiradora)
        Me.Panel7.Controls.Add(Me.Label77)
        Me.Panel7.Controls.Add(Me.LblMofcProducto)
        Me.Panel7.Controls.Add(Me.Label79)
        Me.Panel7.Controls.Add(Me.LblMofcUtensilio)
        Me.Panel7.Controls.Add(Me.Label84)
        Me.Panel7.Controls.Add(Me.Label85)
        Me.Panel7.Controls.Add(Me.LblMofccarros)
        Me.Panel7.Controls.Add(Me.CBMOfcCarros)
        Me.Panel7.Controls.Add(Me.Label87)
        Me.Panel7.Controls.Add(Me.Label88)
        Me.Panel7.Controls.Add(Me.LblComLibreMozo)
        Me.Panel7.Controls.Add(Me.TBComLibMozo)
        Me.Panel7.Controls.Add(Me.Label90)
        Me.Panel7.Controls.Add(Me.LblCompMozoUnif)
        Me.Panel7.Controls.Add(Me.CBComMozoUnif)
        Me.Panel7.Controls.Add(Me.Label92)
        Me.Panel7.Controls.Add(Me.Label93)
        Me.Panel7.Controls.Add(Me.LblCompMozoPRL)
        Me.Panel7.Controls.Add(Me.LblcomVSMozo)
        Me.Panel7.Controls.Add(Me.CBCompMozoPRL)
        Me.Panel7.Controls.Add(Me.CBVSMozo)
        Me.Panel7.Controls.Add(Me.Label96)
        Me.Panel7.Controls.Add(Me.Label97)
        Me.Panel7.Controls.Add(Me.LblCIBaAbtesimo)
        Me.Panel7.Controls.Add(Me.LblSegSocMozo)
        Me.Panel7.Controls.Add(Me.LblCISSMozo)
        Me.Panel7.Controls.Add(Me.Label101)
        Me.Panel7.Controls.Add(Me.Label102)
        Me.Panel7.Controls.Add(Me.Label103)
        Me.Panel7.Controls.Add(Me.Label104)
        Me.Panel7.Controls.Add(Me.TBABMozo)
        Me.Panel7.Controls.Add(Me.LblABMozo)
        Me.Panel7.Controls.Add(Me.Label106)
        Me.Panel7.Controls.Add(Me.Label107)
        Me.Panel7.Controls.Add(Me.LBLHSMozo)
        Me.Panel7.Controls.Add(Me.LBLVSMozo)
        Me.Panel7.Controls.Add(Me.CB56HMozo)
        Me.Panel7.Controls.Add(Me.CheckBVSMozo)
        Me.Panel7.Controls.Add(Me.Label110)
        Me.Panel7.Controls.Add(Me.LbVSMozo)
        Me.Panel7.Controls.Add(Me.TBVrsSalM)
        Me.Panel7.Controls.Add(Me.Label112)
        Me.Panel7.Controls.Add(Me.LblPlusesMozo)
        Me.Panel7.Controls.Add(Me.TBPMozo)
        Me.Panel7.Controls.Add(Me.Label114)
        Me.Panel7.Controls.Add(Me.Label123)
        Me.Panel7.Controls.Add(Me.LBSMozo)
        Me.Panel7.Controls.Add(Me.TBSalM)
        Me.Panel7.Controls.Add(Me.Label125)
        Me.Panel7.Controls.Add(Me.Label126)
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(695, 5)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(340, 1096)
        Me.Panel7.TabIndex = 83
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LblMTotalMOMozo)
        Me.GroupBox3.Controls.Add(Me.LblCTComplem)
        Me.GroupBox3.Controls.Add(Me.LblCITCompleto)
        Me.GroupBox3.Controls.Add(Me.LblTSalMozo)
        Me.GroupBox3.Controls.Add(Me.LblAbBMozo)
        Me.GroupBox3.Controls.Add(Me.Lbl56HMozo)
        Me.GroupBox3.Controls.Add(Me.LblSVMozo)
        Me.GroupBox3.Controls.Add(Me.LBSSMozo)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(325, 148)
        Me.GroupBox3.TabIndex = 84
        Me.GroupBox3.Text = "Mozo"
        '
        'LblMTotalMOMozo
        '
        Me.LblMTotalMOMozo.AutoSize = False
        Me.LblMTotalMOMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMTotalMOMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMTotalMOMozo.Location = New System.Drawing.Point(8, 18)
        Me.LblMTotalMOMozo.Name = "LblMTotalMOMozo"
        Me.LblMTotalMOMozo.Size = New System.Drawing.Size(145, 20)
        Me.LblMTotalMOMozo.TabIndex = 85
        Me.LblMTotalMOMozo.Text = "0"
        '
        'LblCTComplem
        '
        Me.LblCTComplem.AutoSize = False
        Me.LblCTComplem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTComplem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTComplem.Location = New System.Drawing.Point(163, 18)
        Me.LblCTComplem.Name = "LblCTComplem"
        Me.LblCTComplem.Size = New System.Drawing.Size(145, 20)
        Me.LblCTComplem.TabIndex = 86
        Me.LblCTComplem.Text = "0"
        '
        'LblCITCompleto
        '
        Me.LblCITCompleto.AutoSize = False
        Me.LblCITCompleto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCITCompleto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCITCompleto.Location = New System.Drawing.Point(8, 44)
        Me.LblCITCompleto.Name = "LblCITCompleto"
        Me.LblCITCompleto.Size = New System.Drawing.Size(145, 20)
        Me.LblCITCompleto.TabIndex = 87
        Me.LblCITCompleto.Text = "0"
        '
        'LblTSalMozo
        '
        Me.LblTSalMozo.AutoSize = False
        Me.LblTSalMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTSalMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTSalMozo.Location = New System.Drawing.Point(163, 44)
        Me.LblTSalMozo.Name = "LblTSalMozo"
        Me.LblTSalMozo.Size = New System.Drawing.Size(145, 20)
        Me.LblTSalMozo.TabIndex = 88
        Me.LblTSalMozo.Text = "0"
        '
        'LblAbBMozo
        '
        Me.LblAbBMozo.AutoSize = False
        Me.LblAbBMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAbBMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblAbBMozo.Location = New System.Drawing.Point(8, 70)
        Me.LblAbBMozo.Name = "LblAbBMozo"
        Me.LblAbBMozo.Size = New System.Drawing.Size(145, 20)
        Me.LblAbBMozo.TabIndex = 89
        Me.LblAbBMozo.Text = "0"
        '
        'Lbl56HMozo
        '
        Me.Lbl56HMozo.AutoSize = False
        Me.Lbl56HMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl56HMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl56HMozo.Location = New System.Drawing.Point(163, 70)
        Me.Lbl56HMozo.Name = "Lbl56HMozo"
        Me.Lbl56HMozo.Size = New System.Drawing.Size(145, 20)
        Me.Lbl56HMozo.TabIndex = 90
        Me.Lbl56HMozo.Text = "0"
        '
        'LblSVMozo
        '
        Me.LblSVMozo.AutoSize = False
        Me.LblSVMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSVMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSVMozo.Location = New System.Drawing.Point(8, 96)
        Me.LblSVMozo.Name = "LblSVMozo"
        Me.LblSVMozo.Size = New System.Drawing.Size(145, 20)
        Me.LblSVMozo.TabIndex = 91
        Me.LblSVMozo.Text = "0"
        '
        'LBSSMozo
        '
        Me.LBSSMozo.AutoSize = False
        Me.LBSSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBSSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBSSMozo.Location = New System.Drawing.Point(163, 96)
        Me.LBSSMozo.Name = "LBSSMozo"
        Me.LBSSMozo.Size = New System.Drawing.Size(145, 20)
        Me.LBSSMozo.TabIndex = 92
        Me.LBSSMozo.Text = "0"
        '
        'CBMOfcAspiradoras
        '
        Me.CBMOfcAspiradoras.AutoSize = True
        Me.CBMOfcAspiradoras.UseVisualStyleBackColor = True
        Me.CBMOfcAspiradoras.Location = New System.Drawing.Point(5, 160)
        Me.CBMOfcAspiradoras.Name = "CBMOfcAspiradoras"
        Me.CBMOfcAspiradoras.TabIndex = 93
        Me.CBMOfcAspiradoras.Text = "MOfcAspiradoras"
        '
        'CBMOfcProductos
        '
        Me.CBMOfcProductos.AutoSize = True
        Me.CBMOfcProductos.UseVisualStyleBackColor = True
        Me.CBMOfcProductos.Location = New System.Drawing.Point(170, 160)
        Me.CBMOfcProductos.Name = "CBMOfcProductos"
        Me.CBMOfcProductos.TabIndex = 94
        Me.CBMOfcProductos.Text = "MOfcProductos"
        '
        'CBMOfcUtensilios
        '
        Me.CBMOfcUtensilios.AutoSize = True
        Me.CBMOfcUtensilios.UseVisualStyleBackColor = True
        Me.CBMOfcUtensilios.Location = New System.Drawing.Point(5, 186)
        Me.CBMOfcUtensilios.Name = "CBMOfcUtensilios"
        Me.CBMOfcUtensilios.TabIndex = 95
        Me.CBMOfcUtensilios.Text = "MOfcUtensilios"
        '
        'TBlMofcCLibre
        '
        Me.TBlMofcCLibre.AutoSize = False
        Me.TBlMofcCLibre.Location = New System.Drawing.Point(170, 186)
        Me.TBlMofcCLibre.Name = "TBlMofcCLibre"
        Me.TBlMofcCLibre.Size = New System.Drawing.Size(155, 20)
        Me.TBlMofcCLibre.TabIndex = 96
        Me.TBlMofcCLibre.Text = "MofcCLibre"
        '
        'TBMOfcLibre1
        '
        Me.TBMOfcLibre1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBMOfcLibre1.Location = New System.Drawing.Point(5, 212)
        Me.TBMOfcLibre1.Name = "TBMOfcLibre1"
        Me.TBMOfcLibre1.Size = New System.Drawing.Size(155, 20)
        Me.TBMOfcLibre1.TabIndex = 97
        '
        'Label46
        '
        Me.Label46.AutoSize = False
        Me.Label46.Location = New System.Drawing.Point(170, 212)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(155, 20)
        Me.Label46.TabIndex = 98
        Me.Label46.Text = ""
        '
        'Label48
        '
        Me.Label48.AutoSize = False
        Me.Label48.Location = New System.Drawing.Point(5, 238)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(155, 20)
        Me.Label48.TabIndex = 99
        Me.Label48.Text = ""
        '
        'LabTotalesMozo
        '
        Me.LabTotalesMozo.AutoSize = False
        Me.LabTotalesMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabTotalesMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabTotalesMozo.Location = New System.Drawing.Point(170, 238)
        Me.LabTotalesMozo.Name = "LabTotalesMozo"
        Me.LabTotalesMozo.Size = New System.Drawing.Size(155, 20)
        Me.LabTotalesMozo.TabIndex = 100
        Me.LabTotalesMozo.Text = "0"
        '
        'LblMargenMozo
        '
        Me.LblMargenMozo.AutoSize = False
        Me.LblMargenMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMargenMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMargenMozo.Location = New System.Drawing.Point(5, 264)
        Me.LblMargenMozo.Name = "LblMargenMozo"
        Me.LblMargenMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblMargenMozo.TabIndex = 101
        Me.LblMargenMozo.Text = "0"
        '
        'TBMargenMozo
        '
        Me.TBMargenMozo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBMargenMozo.Location = New System.Drawing.Point(170, 264)
        Me.TBMargenMozo.Name = "TBMargenMozo"
        Me.TBMargenMozo.Size = New System.Drawing.Size(155, 20)
        Me.TBMargenMozo.TabIndex = 102
        '
        'Label55
        '
        Me.Label55.AutoSize = False
        Me.Label55.Location = New System.Drawing.Point(5, 290)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(155, 20)
        Me.Label55.TabIndex = 103
        Me.Label55.Text = ""
        '
        'LblCTCTMozo
        '
        Me.LblCTCTMozo.AutoSize = False
        Me.LblCTCTMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTCTMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTCTMozo.Location = New System.Drawing.Point(170, 290)
        Me.LblCTCTMozo.Name = "LblCTCTMozo"
        Me.LblCTCTMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblCTCTMozo.TabIndex = 104
        Me.LblCTCTMozo.Text = "0"
        '
        'LblConcTotalMatOfic
        '
        Me.LblConcTotalMatOfic.AutoSize = False
        Me.LblConcTotalMatOfic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblConcTotalMatOfic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblConcTotalMatOfic.Location = New System.Drawing.Point(5, 316)
        Me.LblConcTotalMatOfic.Name = "LblConcTotalMatOfic"
        Me.LblConcTotalMatOfic.Size = New System.Drawing.Size(155, 20)
        Me.LblConcTotalMatOfic.TabIndex = 105
        Me.LblConcTotalMatOfic.Text = "0"
        '
        'LblConcTotalComplem
        '
        Me.LblConcTotalComplem.AutoSize = False
        Me.LblConcTotalComplem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblConcTotalComplem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblConcTotalComplem.Location = New System.Drawing.Point(170, 316)
        Me.LblConcTotalComplem.Name = "LblConcTotalComplem"
        Me.LblConcTotalComplem.Size = New System.Drawing.Size(155, 20)
        Me.LblConcTotalComplem.TabIndex = 106
        Me.LblConcTotalComplem.Text = "0"
        '
        'LblConcTotalIndirectos
        '
        Me.LblConcTotalIndirectos.AutoSize = False
        Me.LblConcTotalIndirectos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblConcTotalIndirectos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblConcTotalIndirectos.Location = New System.Drawing.Point(5, 342)
        Me.LblConcTotalIndirectos.Name = "LblConcTotalIndirectos"
        Me.LblConcTotalIndirectos.Size = New System.Drawing.Size(155, 20)
        Me.LblConcTotalIndirectos.TabIndex = 107
        Me.LblConcTotalIndirectos.Text = "0"
        '
        'LblConcTotalSalario
        '
        Me.LblConcTotalSalario.AutoSize = False
        Me.LblConcTotalSalario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblConcTotalSalario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblConcTotalSalario.Location = New System.Drawing.Point(170, 342)
        Me.LblConcTotalSalario.Name = "LblConcTotalSalario"
        Me.LblConcTotalSalario.Size = New System.Drawing.Size(155, 20)
        Me.LblConcTotalSalario.TabIndex = 108
        Me.LblConcTotalSalario.Text = "0"
        '
        'Label68
        '
        Me.Label68.AutoSize = False
        Me.Label68.Location = New System.Drawing.Point(5, 368)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(155, 20)
        Me.Label68.TabIndex = 109
        Me.Label68.Text = ""
        '
        'Label70
        '
        Me.Label70.AutoSize = False
        Me.Label70.Location = New System.Drawing.Point(170, 368)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(155, 20)
        Me.Label70.TabIndex = 110
        Me.Label70.Text = ""
        '
        'Label73
        '
        Me.Label73.AutoSize = False
        Me.Label73.Location = New System.Drawing.Point(5, 394)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(155, 20)
        Me.Label73.TabIndex = 111
        Me.Label73.Text = ""
        '
        'Label74
        '
        Me.Label74.AutoSize = False
        Me.Label74.Location = New System.Drawing.Point(170, 394)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(155, 20)
        Me.Label74.TabIndex = 112
        Me.Label74.Text = ""
        '
        'Label75
        '
        Me.Label75.AutoSize = False
        Me.Label75.Location = New System.Drawing.Point(5, 420)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(155, 20)
        Me.Label75.TabIndex = 113
        Me.Label75.Text = ""
        '
        'LblMofcAspiradora
        '
        Me.LblMofcAspiradora.AutoSize = False
        Me.LblMofcAspiradora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMofcAspiradora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMofcAspiradora.Location = New System.Drawing.Point(170, 420)
        Me.LblMofcAspiradora.Name = "LblMofcAspiradora"
        Me.LblMofcAspiradora.Size = New System.Drawing.Size(155, 20)
        Me.LblMofcAspiradora.TabIndex = 114
        Me.LblMofcAspiradora.Text = "0"
        '
        'Label77
        '
        Me.Label77.AutoSize = False
        Me.Label77.Location = New System.Drawing.Point(5, 446)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(155, 20)
        Me.Label77.TabIndex = 115
        Me.Label77.Text = ""
        '
        'LblMofcProducto
        '
        Me.LblMofcProducto.AutoSize = False
        Me.LblMofcProducto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMofcProducto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMofcProducto.Location = New System.Drawing.Point(170, 446)
        Me.LblMofcProducto.Name = "LblMofcProducto"
        Me.LblMofcProducto.Size = New System.Drawing.Size(155, 20)
        Me.LblMofcProducto.TabIndex = 116
        Me.LblMofcProducto.Text = "0"
        '
        'Label79
        '
        Me.Label79.AutoSize = False
        Me.Label79.Location = New System.Drawing.Point(5, 472)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(155, 20)
        Me.Label79.TabIndex = 117
        Me.Label79.Text = ""
        '
        'LblMofcUtensilio
        '
        Me.LblMofcUtensilio.AutoSize = False
        Me.LblMofcUtensilio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMofcUtensilio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMofcUtensilio.Location = New System.Drawing.Point(170, 472)
        Me.LblMofcUtensilio.Name = "LblMofcUtensilio"
        Me.LblMofcUtensilio.Size = New System.Drawing.Size(155, 20)
        Me.LblMofcUtensilio.TabIndex = 118
        Me.LblMofcUtensilio.Text = "0"
        '
        'Label84
        '
        Me.Label84.AutoSize = False
        Me.Label84.Location = New System.Drawing.Point(5, 498)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(155, 20)
        Me.Label84.TabIndex = 119
        Me.Label84.Text = ""
        '
        'Label85
        '
        Me.Label85.AutoSize = False
        Me.Label85.Location = New System.Drawing.Point(170, 498)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(155, 20)
        Me.Label85.TabIndex = 120
        Me.Label85.Text = ""
        '
        'LblMofccarros
        '
        Me.LblMofccarros.AutoSize = False
        Me.LblMofccarros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMofccarros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMofccarros.Location = New System.Drawing.Point(5, 524)
        Me.LblMofccarros.Name = "LblMofccarros"
        Me.LblMofccarros.Size = New System.Drawing.Size(155, 20)
        Me.LblMofccarros.TabIndex = 121
        Me.LblMofccarros.Text = "0"
        '
        'CBMOfcCarros
        '
        Me.CBMOfcCarros.AutoSize = True
        Me.CBMOfcCarros.UseVisualStyleBackColor = True
        Me.CBMOfcCarros.Location = New System.Drawing.Point(170, 524)
        Me.CBMOfcCarros.Name = "CBMOfcCarros"
        Me.CBMOfcCarros.TabIndex = 122
        Me.CBMOfcCarros.Text = "MOfcCarros"
        '
        'Label87
        '
        Me.Label87.AutoSize = False
        Me.Label87.Location = New System.Drawing.Point(5, 550)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(155, 20)
        Me.Label87.TabIndex = 123
        Me.Label87.Text = ""
        '
        'Label88
        '
        Me.Label88.AutoSize = False
        Me.Label88.Location = New System.Drawing.Point(170, 550)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(155, 20)
        Me.Label88.TabIndex = 124
        Me.Label88.Text = ""
        '
        'LblComLibreMozo
        '
        Me.LblComLibreMozo.AutoSize = False
        Me.LblComLibreMozo.Location = New System.Drawing.Point(5, 576)
        Me.LblComLibreMozo.Name = "LblComLibreMozo"
        Me.LblComLibreMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblComLibreMozo.TabIndex = 125
        Me.LblComLibreMozo.Text = "ComLibreMozo"
        '
        'TBComLibMozo
        '
        Me.TBComLibMozo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBComLibMozo.Location = New System.Drawing.Point(170, 576)
        Me.TBComLibMozo.Name = "TBComLibMozo"
        Me.TBComLibMozo.Size = New System.Drawing.Size(155, 20)
        Me.TBComLibMozo.TabIndex = 126
        '
        'Label90
        '
        Me.Label90.AutoSize = False
        Me.Label90.Location = New System.Drawing.Point(5, 602)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(155, 20)
        Me.Label90.TabIndex = 127
        Me.Label90.Text = ""
        '
        'LblCompMozoUnif
        '
        Me.LblCompMozoUnif.AutoSize = False
        Me.LblCompMozoUnif.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompMozoUnif.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompMozoUnif.Location = New System.Drawing.Point(170, 602)
        Me.LblCompMozoUnif.Name = "LblCompMozoUnif"
        Me.LblCompMozoUnif.Size = New System.Drawing.Size(155, 20)
        Me.LblCompMozoUnif.TabIndex = 128
        Me.LblCompMozoUnif.Text = "0"
        '
        'CBComMozoUnif
        '
        Me.CBComMozoUnif.AutoSize = True
        Me.CBComMozoUnif.UseVisualStyleBackColor = True
        Me.CBComMozoUnif.Location = New System.Drawing.Point(5, 628)
        Me.CBComMozoUnif.Name = "CBComMozoUnif"
        Me.CBComMozoUnif.TabIndex = 129
        Me.CBComMozoUnif.Text = "ComMozoUnif"
        '
        'Label92
        '
        Me.Label92.AutoSize = False
        Me.Label92.Location = New System.Drawing.Point(170, 628)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(155, 20)
        Me.Label92.TabIndex = 130
        Me.Label92.Text = ""
        '
        'Label93
        '
        Me.Label93.AutoSize = False
        Me.Label93.Location = New System.Drawing.Point(5, 654)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(155, 20)
        Me.Label93.TabIndex = 131
        Me.Label93.Text = ""
        '
        'LblCompMozoPRL
        '
        Me.LblCompMozoPRL.AutoSize = False
        Me.LblCompMozoPRL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompMozoPRL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompMozoPRL.Location = New System.Drawing.Point(170, 654)
        Me.LblCompMozoPRL.Name = "LblCompMozoPRL"
        Me.LblCompMozoPRL.Size = New System.Drawing.Size(155, 20)
        Me.LblCompMozoPRL.TabIndex = 132
        Me.LblCompMozoPRL.Text = "0"
        '
        'LblcomVSMozo
        '
        Me.LblcomVSMozo.AutoSize = False
        Me.LblcomVSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblcomVSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblcomVSMozo.Location = New System.Drawing.Point(5, 680)
        Me.LblcomVSMozo.Name = "LblcomVSMozo"
        Me.LblcomVSMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblcomVSMozo.TabIndex = 133
        Me.LblcomVSMozo.Text = "0"
        '
        'CBCompMozoPRL
        '
        Me.CBCompMozoPRL.AutoSize = True
        Me.CBCompMozoPRL.UseVisualStyleBackColor = True
        Me.CBCompMozoPRL.Location = New System.Drawing.Point(170, 680)
        Me.CBCompMozoPRL.Name = "CBCompMozoPRL"
        Me.CBCompMozoPRL.TabIndex = 134
        Me.CBCompMozoPRL.Text = "CompMozoPRL"
        '
        'CBVSMozo
        '
        Me.CBVSMozo.AutoSize = True
        Me.CBVSMozo.UseVisualStyleBackColor = True
        Me.CBVSMozo.Location = New System.Drawing.Point(5, 706)
        Me.CBVSMozo.Name = "CBVSMozo"
        Me.CBVSMozo.TabIndex = 135
        Me.CBVSMozo.Text = "VSMozo"
        '
        'Label96
        '
        Me.Label96.AutoSize = False
        Me.Label96.Location = New System.Drawing.Point(170, 706)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(155, 20)
        Me.Label96.TabIndex = 136
        Me.Label96.Text = ""
        '
        'Label97
        '
        Me.Label97.AutoSize = False
        Me.Label97.Location = New System.Drawing.Point(5, 732)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(155, 20)
        Me.Label97.TabIndex = 137
        Me.Label97.Text = ""
        '
        'LblCIBaAbtesimo
        '
        Me.LblCIBaAbtesimo.AutoSize = False
        Me.LblCIBaAbtesimo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCIBaAbtesimo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCIBaAbtesimo.Location = New System.Drawing.Point(170, 732)
        Me.LblCIBaAbtesimo.Name = "LblCIBaAbtesimo"
        Me.LblCIBaAbtesimo.Size = New System.Drawing.Size(155, 20)
        Me.LblCIBaAbtesimo.TabIndex = 138
        Me.LblCIBaAbtesimo.Text = "0"
        '
        'LblSegSocMozo
        '
        Me.LblSegSocMozo.AutoSize = False
        Me.LblSegSocMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSegSocMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSegSocMozo.Location = New System.Drawing.Point(5, 758)
        Me.LblSegSocMozo.Name = "LblSegSocMozo"
        Me.LblSegSocMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblSegSocMozo.TabIndex = 139
        Me.LblSegSocMozo.Text = "0"
        '
        'LblCISSMozo
        '
        Me.LblCISSMozo.AutoSize = False
        Me.LblCISSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCISSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCISSMozo.Location = New System.Drawing.Point(170, 758)
        Me.LblCISSMozo.Name = "LblCISSMozo"
        Me.LblCISSMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblCISSMozo.TabIndex = 140
        Me.LblCISSMozo.Text = "0"
        '
        'Label101
        '
        Me.Label101.AutoSize = False
        Me.Label101.Location = New System.Drawing.Point(5, 784)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(155, 20)
        Me.Label101.TabIndex = 141
        Me.Label101.Text = ""
        '
        'Label102
        '
        Me.Label102.AutoSize = False
        Me.Label102.Location = New System.Drawing.Point(170, 784)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(155, 20)
        Me.Label102.TabIndex = 142
        Me.Label102.Text = ""
        '
        'Label103
        '
        Me.Label103.AutoSize = False
        Me.Label103.Location = New System.Drawing.Point(5, 810)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(155, 20)
        Me.Label103.TabIndex = 143
        Me.Label103.Text = ""
        '
        'Label104
        '
        Me.Label104.AutoSize = False
        Me.Label104.Location = New System.Drawing.Point(170, 810)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(155, 20)
        Me.Label104.TabIndex = 144
        Me.Label104.Text = ""
        '
        'TBABMozo
        '
        Me.TBABMozo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBABMozo.Location = New System.Drawing.Point(5, 836)
        Me.TBABMozo.Name = "TBABMozo"
        Me.TBABMozo.Size = New System.Drawing.Size(155, 20)
        Me.TBABMozo.TabIndex = 145
        '
        'LblABMozo
        '
        Me.LblABMozo.AutoSize = False
        Me.LblABMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblABMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblABMozo.Location = New System.Drawing.Point(170, 836)
        Me.LblABMozo.Name = "LblABMozo"
        Me.LblABMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblABMozo.TabIndex = 146
        Me.LblABMozo.Text = "0"
        '
        'Label106
        '
        Me.Label106.AutoSize = False
        Me.Label106.Location = New System.Drawing.Point(5, 862)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(155, 20)
        Me.Label106.TabIndex = 147
        Me.Label106.Text = ""
        '
        'Label107
        '
        Me.Label107.AutoSize = False
        Me.Label107.Location = New System.Drawing.Point(170, 862)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(155, 20)
        Me.Label107.TabIndex = 148
        Me.Label107.Text = ""
        '
        'LBLHSMozo
        '
        Me.LBLHSMozo.AutoSize = False
        Me.LBLHSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLHSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBLHSMozo.Location = New System.Drawing.Point(5, 888)
        Me.LBLHSMozo.Name = "LBLHSMozo"
        Me.LBLHSMozo.Size = New System.Drawing.Size(155, 20)
        Me.LBLHSMozo.TabIndex = 149
        Me.LBLHSMozo.Text = "0"
        '
        'LBLVSMozo
        '
        Me.LBLVSMozo.AutoSize = False
        Me.LBLVSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLVSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBLVSMozo.Location = New System.Drawing.Point(170, 888)
        Me.LBLVSMozo.Name = "LBLVSMozo"
        Me.LBLVSMozo.Size = New System.Drawing.Size(155, 20)
        Me.LBLVSMozo.TabIndex = 150
        Me.LBLVSMozo.Text = "0"
        '
        'CB56HMozo
        '
        Me.CB56HMozo.AutoSize = True
        Me.CB56HMozo.UseVisualStyleBackColor = True
        Me.CB56HMozo.Location = New System.Drawing.Point(5, 914)
        Me.CB56HMozo.Name = "CB56HMozo"
        Me.CB56HMozo.TabIndex = 151
        Me.CB56HMozo.Text = "56HMozo"
        '
        'CheckBVSMozo
        '
        Me.CheckBVSMozo.AutoSize = True
        Me.CheckBVSMozo.UseVisualStyleBackColor = True
        Me.CheckBVSMozo.Location = New System.Drawing.Point(170, 914)
        Me.CheckBVSMozo.Name = "CheckBVSMozo"
        Me.CheckBVSMozo.TabIndex = 152
        Me.CheckBVSMozo.Text = "VSMozo"
        '
        'Label110
        '
        Me.Label110.AutoSize = False
        Me.Label110.Location = New System.Drawing.Point(5, 940)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(155, 20)
        Me.Label110.TabIndex = 153
        Me.Label110.Text = ""
        '
        'LbVSMozo
        '
        Me.LbVSMozo.AutoSize = False
        Me.LbVSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LbVSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LbVSMozo.Location = New System.Drawing.Point(170, 940)
        Me.LbVSMozo.Name = "LbVSMozo"
        Me.LbVSMozo.Size = New System.Drawing.Size(155, 20)
        Me.LbVSMozo.TabIndex = 154
        Me.LbVSMozo.Text = "0"
        '
        'TBVrsSalM
        '
        Me.TBVrsSalM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBVrsSalM.Location = New System.Drawing.Point(5, 966)
        Me.TBVrsSalM.Name = "TBVrsSalM"
        Me.TBVrsSalM.Size = New System.Drawing.Size(155, 20)
        Me.TBVrsSalM.TabIndex = 155
        '
        'Label112
        '
        Me.Label112.AutoSize = False
        Me.Label112.Location = New System.Drawing.Point(170, 966)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(155, 20)
        Me.Label112.TabIndex = 156
        Me.Label112.Text = ""
        '
        'LblPlusesMozo
        '
        Me.LblPlusesMozo.AutoSize = False
        Me.LblPlusesMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPlusesMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPlusesMozo.Location = New System.Drawing.Point(5, 992)
        Me.LblPlusesMozo.Name = "LblPlusesMozo"
        Me.LblPlusesMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblPlusesMozo.TabIndex = 157
        Me.LblPlusesMozo.Text = "0"
        '
        'TBPMozo
        '
        Me.TBPMozo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBPMozo.Location = New System.Drawing.Point(170, 992)
        Me.TBPMozo.Name = "TBPMozo"
        Me.TBPMozo.Size = New System.Drawing.Size(155, 20)
        Me.TBPMozo.TabIndex = 158
        '
        'Label114
        '
        Me.Label114.AutoSize = False
        Me.Label114.Location = New System.Drawing.Point(5, 1018)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(155, 20)
        Me.Label114.TabIndex = 159
        Me.Label114.Text = ""
        '
        'Label123
        '
        Me.Label123.AutoSize = False
        Me.Label123.Location = New System.Drawing.Point(170, 1018)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(155, 20)
        Me.Label123.TabIndex = 160
        Me.Label123.Text = ""
        '
        'LBSMozo
        '
        Me.LBSMozo.AutoSize = False
        Me.LBSMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBSMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBSMozo.Location = New System.Drawing.Point(5, 1044)
        Me.LBSMozo.Name = "LBSMozo"
        Me.LBSMozo.Size = New System.Drawing.Size(155, 20)
        Me.LBSMozo.TabIndex = 161
        Me.LBSMozo.Text = "0"
        '
        'TBSalM
        '
        Me.TBSalM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBSalM.Location = New System.Drawing.Point(170, 1044)
        Me.TBSalM.Name = "TBSalM"
        Me.TBSalM.Size = New System.Drawing.Size(155, 20)
        Me.TBSalM.TabIndex = 162
        '
        'Label125
        '
        Me.Label125.AutoSize = False
        Me.Label125.Location = New System.Drawing.Point(5, 1070)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(155, 20)
        Me.Label125.TabIndex = 163
        Me.Label125.Text = ""
        '
        'Label126
        '
        Me.Label126.AutoSize = False
        Me.Label126.Location = New System.Drawing.Point(170, 1070)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(155, 20)
        Me.Label126.TabIndex = 164
        Me.Label126.Text = ""
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GroupBox2)
        Me.Panel6.Controls.Add(Me.LblCT4Sup)
        Me.Panel6.Controls.Add(Me.TBCL4Sup)
        Me.Panel6.Controls.Add(Me.Label41)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.LabTotalesSuperv)
        Me.Panel6.Controls.Add(Me.LblMRSup)
        Me.Panel6.Controls.Add(Me.TBMRSup)
        Me.Panel6.Controls.Add(Me.Label23)
        Me.Panel6.Controls.Add(Me.LblCostIndSupCT)
        Me.Panel6.Controls.Add(Me.LbCTMatOfic)
        Me.Panel6.Controls.Add(Me.LblCTCISSup)
        Me.Panel6.Controls.Add(Me.LblCTCISup)
        Me.Panel6.Controls.Add(Me.LblCTSTSup)
        Me.Panel6.Controls.Add(Me.Label29)
        Me.Panel6.Controls.Add(Me.Label30)
        Me.Panel6.Controls.Add(Me.Label31)
        Me.Panel6.Controls.Add(Me.Label32)
        Me.Panel6.Controls.Add(Me.Label33)
        Me.Panel6.Controls.Add(Me.LblCT3Sup)
        Me.Panel6.Controls.Add(Me.TBCL3Sup)
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.LblCT2Sup)
        Me.Panel6.Controls.Add(Me.TBCL2Sup)
        Me.Panel6.Controls.Add(Me.Label37)
        Me.Panel6.Controls.Add(Me.LblCT1Sup)
        Me.Panel6.Controls.Add(Me.TBCL1Sup)
        Me.Panel6.Controls.Add(Me.Label39)
        Me.Panel6.Controls.Add(Me.Label42)
        Me.Panel6.Controls.Add(Me.LblPbBSup)
        Me.Panel6.Controls.Add(Me.CheckBPbBsup)
        Me.Panel6.Controls.Add(Me.Label44)
        Me.Panel6.Controls.Add(Me.Label45)
        Me.Panel6.Controls.Add(Me.LblCompLibSup)
        Me.Panel6.Controls.Add(Me.TBCompLibSup)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.Controls.Add(Me.LblUnifmSup)
        Me.Panel6.Controls.Add(Me.CheckBUnifSup)
        Me.Panel6.Controls.Add(Me.Label49)
        Me.Panel6.Controls.Add(Me.Label50)
        Me.Panel6.Controls.Add(Me.LblPRLSup)
        Me.Panel6.Controls.Add(Me.LblCVSSup)
        Me.Panel6.Controls.Add(Me.ChcBPRLSup)
        Me.Panel6.Controls.Add(Me.ChcBVSSup)
        Me.Panel6.Controls.Add(Me.Label53)
        Me.Panel6.Controls.Add(Me.Label54)
        Me.Panel6.Controls.Add(Me.LblBASupCI)
        Me.Panel6.Controls.Add(Me.LblSegSociVacSup)
        Me.Panel6.Controls.Add(Me.LblSSCISup)
        Me.Panel6.Controls.Add(Me.Label58)
        Me.Panel6.Controls.Add(Me.Label59)
        Me.Panel6.Controls.Add(Me.Label60)
        Me.Panel6.Controls.Add(Me.Label61)
        Me.Panel6.Controls.Add(Me.TBABSup)
        Me.Panel6.Controls.Add(Me.LblABSup)
        Me.Panel6.Controls.Add(Me.Label63)
        Me.Panel6.Controls.Add(Me.Label64)
        Me.Panel6.Controls.Add(Me.Lbl56hSup)
        Me.Panel6.Controls.Add(Me.CalVacSup)
        Me.Panel6.Controls.Add(Me.CBSup56horas)
        Me.Panel6.Controls.Add(Me.Cbsupvac)
        Me.Panel6.Controls.Add(Me.Label67)
        Me.Panel6.Controls.Add(Me.LblSVSalarios)
        Me.Panel6.Controls.Add(Me.TBSVSalar)
        Me.Panel6.Controls.Add(Me.Label69)
        Me.Panel6.Controls.Add(Me.LblSupPluses)
        Me.Panel6.Controls.Add(Me.TBSPluses)
        Me.Panel6.Controls.Add(Me.Label71)
        Me.Panel6.Controls.Add(Me.Label80)
        Me.Panel6.Controls.Add(Me.LblSalSup)
        Me.Panel6.Controls.Add(Me.TBSBSup)
        Me.Panel6.Controls.Add(Me.Label82)
        Me.Panel6.Controls.Add(Me.Label83)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Location = New System.Drawing.Point(350, 5)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(340, 1096)
        Me.Panel6.TabIndex = 165
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LblCTOSup)
        Me.GroupBox2.Controls.Add(Me.LblComplSup)
        Me.GroupBox2.Controls.Add(Me.LblCISupTot)
        Me.GroupBox2.Controls.Add(Me.LblTSResp)
        Me.GroupBox2.Controls.Add(Me.LblSupABTot)
        Me.GroupBox2.Controls.Add(Me.LblSup56h)
        Me.GroupBox2.Controls.Add(Me.LblSSVaca)
        Me.GroupBox2.Controls.Add(Me.Lblsumasupsalario)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(325, 148)
        Me.GroupBox2.TabIndex = 166
        Me.GroupBox2.Text = "Supervisora"
        '
        'LblCTOSup
        '
        Me.LblCTOSup.AutoSize = False
        Me.LblCTOSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTOSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTOSup.Location = New System.Drawing.Point(8, 18)
        Me.LblCTOSup.Name = "LblCTOSup"
        Me.LblCTOSup.Size = New System.Drawing.Size(145, 20)
        Me.LblCTOSup.TabIndex = 167
        Me.LblCTOSup.Text = "0"
        '
        'LblComplSup
        '
        Me.LblComplSup.AutoSize = False
        Me.LblComplSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblComplSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblComplSup.Location = New System.Drawing.Point(163, 18)
        Me.LblComplSup.Name = "LblComplSup"
        Me.LblComplSup.Size = New System.Drawing.Size(145, 20)
        Me.LblComplSup.TabIndex = 168
        Me.LblComplSup.Text = "0"
        '
        'LblCISupTot
        '
        Me.LblCISupTot.AutoSize = False
        Me.LblCISupTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCISupTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCISupTot.Location = New System.Drawing.Point(8, 44)
        Me.LblCISupTot.Name = "LblCISupTot"
        Me.LblCISupTot.Size = New System.Drawing.Size(145, 20)
        Me.LblCISupTot.TabIndex = 169
        Me.LblCISupTot.Text = "0"
        '
        'LblTSResp
        '
        Me.LblTSResp.AutoSize = False
        Me.LblTSResp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTSResp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTSResp.Location = New System.Drawing.Point(163, 44)
        Me.LblTSResp.Name = "LblTSResp"
        Me.LblTSResp.Size = New System.Drawing.Size(145, 20)
        Me.LblTSResp.TabIndex = 170
        Me.LblTSResp.Text = "0"
        '
        'LblSupABTot
        '
        Me.LblSupABTot.AutoSize = False
        Me.LblSupABTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSupABTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSupABTot.Location = New System.Drawing.Point(8, 70)
        Me.LblSupABTot.Name = "LblSupABTot"
        Me.LblSupABTot.Size = New System.Drawing.Size(145, 20)
        Me.LblSupABTot.TabIndex = 171
        Me.LblSupABTot.Text = "0"
        '
        'LblSup56h
        '
        Me.LblSup56h.AutoSize = False
        Me.LblSup56h.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSup56h.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSup56h.Location = New System.Drawing.Point(163, 70)
        Me.LblSup56h.Name = "LblSup56h"
        Me.LblSup56h.Size = New System.Drawing.Size(145, 20)
        Me.LblSup56h.TabIndex = 172
        Me.LblSup56h.Text = "0"
        '
        'LblSSVaca
        '
        Me.LblSSVaca.AutoSize = False
        Me.LblSSVaca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSSVaca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSSVaca.Location = New System.Drawing.Point(8, 96)
        Me.LblSSVaca.Name = "LblSSVaca"
        Me.LblSSVaca.Size = New System.Drawing.Size(145, 20)
        Me.LblSSVaca.TabIndex = 173
        Me.LblSSVaca.Text = "0"
        '
        'Lblsumasupsalario
        '
        Me.Lblsumasupsalario.AutoSize = False
        Me.Lblsumasupsalario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lblsumasupsalario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lblsumasupsalario.Location = New System.Drawing.Point(163, 96)
        Me.Lblsumasupsalario.Name = "Lblsumasupsalario"
        Me.Lblsumasupsalario.Size = New System.Drawing.Size(145, 20)
        Me.Lblsumasupsalario.TabIndex = 174
        Me.Lblsumasupsalario.Text = "0"
        '
        'LblCT4Sup
        '
        Me.LblCT4Sup.AutoSize = False
        Me.LblCT4Sup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCT4Sup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCT4Sup.Location = New System.Drawing.Point(5, 160)
        Me.LblCT4Sup.Name = "LblCT4Sup"
        Me.LblCT4Sup.Size = New System.Drawing.Size(155, 20)
        Me.LblCT4Sup.TabIndex = 175
        Me.LblCT4Sup.Text = "0"
        '
        'TBCL4Sup
        '
        Me.TBCL4Sup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBCL4Sup.Location = New System.Drawing.Point(170, 160)
        Me.TBCL4Sup.Name = "TBCL4Sup"
        Me.TBCL4Sup.Size = New System.Drawing.Size(155, 20)
        Me.TBCL4Sup.TabIndex = 176
        '
        'Label41
        '
        Me.Label41.AutoSize = False
        Me.Label41.Location = New System.Drawing.Point(5, 186)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(155, 20)
        Me.Label41.TabIndex = 177
        Me.Label41.Text = ""
        '
        'Label20
        '
        Me.Label20.AutoSize = False
        Me.Label20.Location = New System.Drawing.Point(170, 186)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(155, 20)
        Me.Label20.TabIndex = 178
        Me.Label20.Text = ""
        '
        'LabTotalesSuperv
        '
        Me.LabTotalesSuperv.AutoSize = False
        Me.LabTotalesSuperv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabTotalesSuperv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabTotalesSuperv.Location = New System.Drawing.Point(5, 212)
        Me.LabTotalesSuperv.Name = "LabTotalesSuperv"
        Me.LabTotalesSuperv.Size = New System.Drawing.Size(155, 20)
        Me.LabTotalesSuperv.TabIndex = 179
        Me.LabTotalesSuperv.Text = "0"
        '
        'LblMRSup
        '
        Me.LblMRSup.AutoSize = False
        Me.LblMRSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMRSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMRSup.Location = New System.Drawing.Point(170, 212)
        Me.LblMRSup.Name = "LblMRSup"
        Me.LblMRSup.Size = New System.Drawing.Size(155, 20)
        Me.LblMRSup.TabIndex = 180
        Me.LblMRSup.Text = "0"
        '
        'TBMRSup
        '
        Me.TBMRSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBMRSup.Location = New System.Drawing.Point(5, 238)
        Me.TBMRSup.Name = "TBMRSup"
        Me.TBMRSup.Size = New System.Drawing.Size(155, 20)
        Me.TBMRSup.TabIndex = 181
        '
        'Label23
        '
        Me.Label23.AutoSize = False
        Me.Label23.Location = New System.Drawing.Point(170, 238)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(155, 20)
        Me.Label23.TabIndex = 182
        Me.Label23.Text = ""
        '
        'LblCostIndSupCT
        '
        Me.LblCostIndSupCT.AutoSize = False
        Me.LblCostIndSupCT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostIndSupCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostIndSupCT.Location = New System.Drawing.Point(5, 264)
        Me.LblCostIndSupCT.Name = "LblCostIndSupCT"
        Me.LblCostIndSupCT.Size = New System.Drawing.Size(155, 20)
        Me.LblCostIndSupCT.TabIndex = 183
        Me.LblCostIndSupCT.Text = "0"
        '
        'LbCTMatOfic
        '
        Me.LbCTMatOfic.AutoSize = False
        Me.LbCTMatOfic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LbCTMatOfic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LbCTMatOfic.Location = New System.Drawing.Point(170, 264)
        Me.LbCTMatOfic.Name = "LbCTMatOfic"
        Me.LbCTMatOfic.Size = New System.Drawing.Size(155, 20)
        Me.LbCTMatOfic.TabIndex = 184
        Me.LbCTMatOfic.Text = "0"
        '
        'LblCTCISSup
        '
        Me.LblCTCISSup.AutoSize = False
        Me.LblCTCISSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTCISSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTCISSup.Location = New System.Drawing.Point(5, 290)
        Me.LblCTCISSup.Name = "LblCTCISSup"
        Me.LblCTCISSup.Size = New System.Drawing.Size(155, 20)
        Me.LblCTCISSup.TabIndex = 185
        Me.LblCTCISSup.Text = "0"
        '
        'LblCTCISup
        '
        Me.LblCTCISup.AutoSize = False
        Me.LblCTCISup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTCISup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTCISup.Location = New System.Drawing.Point(170, 290)
        Me.LblCTCISup.Name = "LblCTCISup"
        Me.LblCTCISup.Size = New System.Drawing.Size(155, 20)
        Me.LblCTCISup.TabIndex = 186
        Me.LblCTCISup.Text = "0"
        '
        'LblCTSTSup
        '
        Me.LblCTSTSup.AutoSize = False
        Me.LblCTSTSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTSTSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTSTSup.Location = New System.Drawing.Point(5, 316)
        Me.LblCTSTSup.Name = "LblCTSTSup"
        Me.LblCTSTSup.Size = New System.Drawing.Size(155, 20)
        Me.LblCTSTSup.TabIndex = 187
        Me.LblCTSTSup.Text = "0"
        '
        'Label29
        '
        Me.Label29.AutoSize = False
        Me.Label29.Location = New System.Drawing.Point(170, 316)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(155, 20)
        Me.Label29.TabIndex = 188
        Me.Label29.Text = ""
        '
        'Label30
        '
        Me.Label30.AutoSize = False
        Me.Label30.Location = New System.Drawing.Point(5, 342)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(155, 20)
        Me.Label30.TabIndex = 189
        Me.Label30.Text = ""
        '
        'Label31
        '
        Me.Label31.AutoSize = False
        Me.Label31.Location = New System.Drawing.Point(170, 342)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(155, 20)
        Me.Label31.TabIndex = 190
        Me.Label31.Text = ""
        '
        'Label32
        '
        Me.Label32.AutoSize = False
        Me.Label32.Location = New System.Drawing.Point(5, 368)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(155, 20)
        Me.Label32.TabIndex = 191
        Me.Label32.Text = ""
        '
        'Label33
        '
        Me.Label33.AutoSize = False
        Me.Label33.Location = New System.Drawing.Point(170, 368)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(155, 20)
        Me.Label33.TabIndex = 192
        Me.Label33.Text = ""
        '
        'LblCT3Sup
        '
        Me.LblCT3Sup.AutoSize = False
        Me.LblCT3Sup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCT3Sup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCT3Sup.Location = New System.Drawing.Point(5, 394)
        Me.LblCT3Sup.Name = "LblCT3Sup"
        Me.LblCT3Sup.Size = New System.Drawing.Size(155, 20)
        Me.LblCT3Sup.TabIndex = 193
        Me.LblCT3Sup.Text = "0"
        '
        'TBCL3Sup
        '
        Me.TBCL3Sup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBCL3Sup.Location = New System.Drawing.Point(170, 394)
        Me.TBCL3Sup.Name = "TBCL3Sup"
        Me.TBCL3Sup.Size = New System.Drawing.Size(155, 20)
        Me.TBCL3Sup.TabIndex = 194
        '
        'Label35
        '
        Me.Label35.AutoSize = False
        Me.Label35.Location = New System.Drawing.Point(5, 420)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(155, 20)
        Me.Label35.TabIndex = 195
        Me.Label35.Text = ""
        '
        'LblCT2Sup
        '
        Me.LblCT2Sup.AutoSize = False
        Me.LblCT2Sup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCT2Sup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCT2Sup.Location = New System.Drawing.Point(170, 420)
        Me.LblCT2Sup.Name = "LblCT2Sup"
        Me.LblCT2Sup.Size = New System.Drawing.Size(155, 20)
        Me.LblCT2Sup.TabIndex = 196
        Me.LblCT2Sup.Text = "0"
        '
        'TBCL2Sup
        '
        Me.TBCL2Sup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBCL2Sup.Location = New System.Drawing.Point(5, 446)
        Me.TBCL2Sup.Name = "TBCL2Sup"
        Me.TBCL2Sup.Size = New System.Drawing.Size(155, 20)
        Me.TBCL2Sup.TabIndex = 197
        '
        'Label37
        '
        Me.Label37.AutoSize = False
        Me.Label37.Location = New System.Drawing.Point(170, 446)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(155, 20)
        Me.Label37.TabIndex = 198
        Me.Label37.Text = ""
        '
        'LblCT1Sup
        '
        Me.LblCT1Sup.AutoSize = False
        Me.LblCT1Sup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCT1Sup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCT1Sup.Location = New System.Drawing.Point(5, 472)
        Me.LblCT1Sup.Name = "LblCT1Sup"
        Me.LblCT1Sup.Size = New System.Drawing.Size(155, 20)
        Me.LblCT1Sup.TabIndex = 199
        Me.LblCT1Sup.Text = "0"
        '
        'TBCL1Sup
        '
        Me.TBCL1Sup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBCL1Sup.Location = New System.Drawing.Point(170, 472)
        Me.TBCL1Sup.Name = "TBCL1Sup"
        Me.TBCL1Sup.Size = New System.Drawing.Size(155, 20)
        Me.TBCL1Sup.TabIndex = 200
        '
        'Label39
        '
        Me.Label39.AutoSize = False
        Me.Label39.Location = New System.Drawing.Point(5, 498)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(155, 20)
        Me.Label39.TabIndex = 201
        Me.Label39.Text = ""
        '
        'Label42
        '
        Me.Label42.AutoSize = False
        Me.Label42.Location = New System.Drawing.Point(170, 498)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(155, 20)
        Me.Label42.TabIndex = 202
        Me.Label42.Text = ""
        '
        'LblPbBSup
        '
        Me.LblPbBSup.AutoSize = False
        Me.LblPbBSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPbBSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPbBSup.Location = New System.Drawing.Point(5, 524)
        Me.LblPbBSup.Name = "LblPbBSup"
        Me.LblPbBSup.Size = New System.Drawing.Size(155, 20)
        Me.LblPbBSup.TabIndex = 203
        Me.LblPbBSup.Text = "0"
        '
        'CheckBPbBsup
        '
        Me.CheckBPbBsup.AutoSize = True
        Me.CheckBPbBsup.UseVisualStyleBackColor = True
        Me.CheckBPbBsup.Location = New System.Drawing.Point(170, 524)
        Me.CheckBPbBsup.Name = "CheckBPbBsup"
        Me.CheckBPbBsup.TabIndex = 204
        Me.CheckBPbBsup.Text = "PbBsup"
        '
        'Label44
        '
        Me.Label44.AutoSize = False
        Me.Label44.Location = New System.Drawing.Point(5, 550)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(155, 20)
        Me.Label44.TabIndex = 205
        Me.Label44.Text = ""
        '
        'Label45
        '
        Me.Label45.AutoSize = False
        Me.Label45.Location = New System.Drawing.Point(170, 550)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(155, 20)
        Me.Label45.TabIndex = 206
        Me.Label45.Text = ""
        '
        'LblCompLibSup
        '
        Me.LblCompLibSup.AutoSize = False
        Me.LblCompLibSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCompLibSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCompLibSup.Location = New System.Drawing.Point(5, 576)
        Me.LblCompLibSup.Name = "LblCompLibSup"
        Me.LblCompLibSup.Size = New System.Drawing.Size(155, 20)
        Me.LblCompLibSup.TabIndex = 207
        Me.LblCompLibSup.Text = "0"
        '
        'TBCompLibSup
        '
        Me.TBCompLibSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBCompLibSup.Location = New System.Drawing.Point(170, 576)
        Me.TBCompLibSup.Name = "TBCompLibSup"
        Me.TBCompLibSup.Size = New System.Drawing.Size(155, 20)
        Me.TBCompLibSup.TabIndex = 208
        '
        'Label47
        '
        Me.Label47.AutoSize = False
        Me.Label47.Location = New System.Drawing.Point(5, 602)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(155, 20)
        Me.Label47.TabIndex = 209
        Me.Label47.Text = ""
        '
        'LblUnifmSup
        '
        Me.LblUnifmSup.AutoSize = False
        Me.LblUnifmSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblUnifmSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUnifmSup.Location = New System.Drawing.Point(170, 602)
        Me.LblUnifmSup.Name = "LblUnifmSup"
        Me.LblUnifmSup.Size = New System.Drawing.Size(155, 20)
        Me.LblUnifmSup.TabIndex = 210
        Me.LblUnifmSup.Text = "0"
        '
        'CheckBUnifSup
        '
        Me.CheckBUnifSup.AutoSize = True
        Me.CheckBUnifSup.UseVisualStyleBackColor = True
        Me.CheckBUnifSup.Location = New System.Drawing.Point(5, 628)
        Me.CheckBUnifSup.Name = "CheckBUnifSup"
        Me.CheckBUnifSup.TabIndex = 211
        Me.CheckBUnifSup.Text = "UnifSup"
        '
        'Label49
        '
        Me.Label49.AutoSize = False
        Me.Label49.Location = New System.Drawing.Point(170, 628)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(155, 20)
        Me.Label49.TabIndex = 212
        Me.Label49.Text = ""
        '
        'Label50
        '
        Me.Label50.AutoSize = False
        Me.Label50.Location = New System.Drawing.Point(5, 654)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(155, 20)
        Me.Label50.TabIndex = 213
        Me.Label50.Text = ""
        '
        'LblPRLSup
        '
        Me.LblPRLSup.AutoSize = False
        Me.LblPRLSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPRLSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPRLSup.Location = New System.Drawing.Point(170, 654)
        Me.LblPRLSup.Name = "LblPRLSup"
        Me.LblPRLSup.Size = New System.Drawing.Size(155, 20)
        Me.LblPRLSup.TabIndex = 214
        Me.LblPRLSup.Text = "0"
        '
        'LblCVSSup
        '
        Me.LblCVSSup.AutoSize = False
        Me.LblCVSSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCVSSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCVSSup.Location = New System.Drawing.Point(5, 680)
        Me.LblCVSSup.Name = "LblCVSSup"
        Me.LblCVSSup.Size = New System.Drawing.Size(155, 20)
        Me.LblCVSSup.TabIndex = 215
        Me.LblCVSSup.Text = "0"
        '
        'ChcBPRLSup
        '
        Me.ChcBPRLSup.AutoSize = True
        Me.ChcBPRLSup.UseVisualStyleBackColor = True
        Me.ChcBPRLSup.Location = New System.Drawing.Point(170, 680)
        Me.ChcBPRLSup.Name = "ChcBPRLSup"
        Me.ChcBPRLSup.TabIndex = 216
        Me.ChcBPRLSup.Text = "PRLSup"
        '
        'ChcBVSSup
        '
        Me.ChcBVSSup.AutoSize = True
        Me.ChcBVSSup.UseVisualStyleBackColor = True
        Me.ChcBVSSup.Location = New System.Drawing.Point(5, 706)
        Me.ChcBVSSup.Name = "ChcBVSSup"
        Me.ChcBVSSup.TabIndex = 217
        Me.ChcBVSSup.Text = "VSSup"
        '
        'Label53
        '
        Me.Label53.AutoSize = False
        Me.Label53.Location = New System.Drawing.Point(170, 706)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(155, 20)
        Me.Label53.TabIndex = 218
        Me.Label53.Text = ""
        '
        'Label54
        '
        Me.Label54.AutoSize = False
        Me.Label54.Location = New System.Drawing.Point(5, 732)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(155, 20)
        Me.Label54.TabIndex = 219
        Me.Label54.Text = ""
        '
        'LblBASupCI
        '
        Me.LblBASupCI.AutoSize = False
        Me.LblBASupCI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBASupCI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblBASupCI.Location = New System.Drawing.Point(170, 732)
        Me.LblBASupCI.Name = "LblBASupCI"
        Me.LblBASupCI.Size = New System.Drawing.Size(155, 20)
        Me.LblBASupCI.TabIndex = 220
        Me.LblBASupCI.Text = "0"
        '
        'LblSegSociVacSup
        '
        Me.LblSegSociVacSup.AutoSize = False
        Me.LblSegSociVacSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSegSociVacSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSegSociVacSup.Location = New System.Drawing.Point(5, 758)
        Me.LblSegSociVacSup.Name = "LblSegSociVacSup"
        Me.LblSegSociVacSup.Size = New System.Drawing.Size(155, 20)
        Me.LblSegSociVacSup.TabIndex = 221
        Me.LblSegSociVacSup.Text = "0"
        '
        'LblSSCISup
        '
        Me.LblSSCISup.AutoSize = False
        Me.LblSSCISup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSSCISup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSSCISup.Location = New System.Drawing.Point(170, 758)
        Me.LblSSCISup.Name = "LblSSCISup"
        Me.LblSSCISup.Size = New System.Drawing.Size(155, 20)
        Me.LblSSCISup.TabIndex = 222
        Me.LblSSCISup.Text = "0"
        '
        'Label58
        '
        Me.Label58.AutoSize = False
        Me.Label58.Location = New System.Drawing.Point(5, 784)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(155, 20)
        Me.Label58.TabIndex = 223
        Me.Label58.Text = ""
        '
        'Label59
        '
        Me.Label59.AutoSize = False
        Me.Label59.Location = New System.Drawing.Point(170, 784)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(155, 20)
        Me.Label59.TabIndex = 224
        Me.Label59.Text = ""
        '
        'Label60
        '
        Me.Label60.AutoSize = False
        Me.Label60.Location = New System.Drawing.Point(5, 810)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(155, 20)
        Me.Label60.TabIndex = 225
        Me.Label60.Text = ""
        '
        'Label61
        '
        Me.Label61.AutoSize = False
        Me.Label61.Location = New System.Drawing.Point(170, 810)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(155, 20)
        Me.Label61.TabIndex = 226
        Me.Label61.Text = ""
        '
        'TBABSup
        '
        Me.TBABSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBABSup.Location = New System.Drawing.Point(5, 836)
        Me.TBABSup.Name = "TBABSup"
        Me.TBABSup.Size = New System.Drawing.Size(155, 20)
        Me.TBABSup.TabIndex = 227
        '
        'LblABSup
        '
        Me.LblABSup.AutoSize = False
        Me.LblABSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblABSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblABSup.Location = New System.Drawing.Point(170, 836)
        Me.LblABSup.Name = "LblABSup"
        Me.LblABSup.Size = New System.Drawing.Size(155, 20)
        Me.LblABSup.TabIndex = 228
        Me.LblABSup.Text = "0"
        '
        'Label63
        '
        Me.Label63.AutoSize = False
        Me.Label63.Location = New System.Drawing.Point(5, 862)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(155, 20)
        Me.Label63.TabIndex = 229
        Me.Label63.Text = ""
        '
        'Label64
        '
        Me.Label64.AutoSize = False
        Me.Label64.Location = New System.Drawing.Point(170, 862)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(155, 20)
        Me.Label64.TabIndex = 230
        Me.Label64.Text = ""
        '
        'Lbl56hSup
        '
        Me.Lbl56hSup.AutoSize = False
        Me.Lbl56hSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl56hSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl56hSup.Location = New System.Drawing.Point(5, 888)
        Me.Lbl56hSup.Name = "Lbl56hSup"
        Me.Lbl56hSup.Size = New System.Drawing.Size(155, 20)
        Me.Lbl56hSup.TabIndex = 231
        Me.Lbl56hSup.Text = "0"
        '
        'CalVacSup
        '
        Me.CalVacSup.AutoSize = False
        Me.CalVacSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CalVacSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CalVacSup.Location = New System.Drawing.Point(170, 888)
        Me.CalVacSup.Name = "CalVacSup"
        Me.CalVacSup.Size = New System.Drawing.Size(155, 20)
        Me.CalVacSup.TabIndex = 232
        Me.CalVacSup.Text = "0"
        '
        'CBSup56horas
        '
        Me.CBSup56horas.AutoSize = True
        Me.CBSup56horas.UseVisualStyleBackColor = True
        Me.CBSup56horas.Location = New System.Drawing.Point(5, 914)
        Me.CBSup56horas.Name = "CBSup56horas"
        Me.CBSup56horas.TabIndex = 233
        Me.CBSup56horas.Text = "Sup56horas"
        '
        'Cbsupvac
        '
        Me.Cbsupvac.AutoSize = True
        Me.Cbsupvac.UseVisualStyleBackColor = True
        Me.Cbsupvac.Location = New System.Drawing.Point(170, 914)
        Me.Cbsupvac.Name = "Cbsupvac"
        Me.Cbsupvac.TabIndex = 234
        Me.Cbsupvac.Text = "supvac"
        '
        'Label67
        '
        Me.Label67.AutoSize = False
        Me.Label67.Location = New System.Drawing.Point(5, 940)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(155, 20)
        Me.Label67.TabIndex = 235
        Me.Label67.Text = ""
        '
        'LblSVSalarios
        '
        Me.LblSVSalarios.AutoSize = False
        Me.LblSVSalarios.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSVSalarios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSVSalarios.Location = New System.Drawing.Point(170, 940)
        Me.LblSVSalarios.Name = "LblSVSalarios"
        Me.LblSVSalarios.Size = New System.Drawing.Size(155, 20)
        Me.LblSVSalarios.TabIndex = 236
        Me.LblSVSalarios.Text = "0"
        '
        'TBSVSalar
        '
        Me.TBSVSalar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBSVSalar.Location = New System.Drawing.Point(5, 966)
        Me.TBSVSalar.Name = "TBSVSalar"
        Me.TBSVSalar.Size = New System.Drawing.Size(155, 20)
        Me.TBSVSalar.TabIndex = 237
        '
        'Label69
        '
        Me.Label69.AutoSize = False
        Me.Label69.Location = New System.Drawing.Point(170, 966)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(155, 20)
        Me.Label69.TabIndex = 238
        Me.Label69.Text = ""
        '
        'LblSupPluses
        '
        Me.LblSupPluses.AutoSize = False
        Me.LblSupPluses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSupPluses.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSupPluses.Location = New System.Drawing.Point(5, 992)
        Me.LblSupPluses.Name = "LblSupPluses"
        Me.LblSupPluses.Size = New System.Drawing.Size(155, 20)
        Me.LblSupPluses.TabIndex = 239
        Me.LblSupPluses.Text = "0"
        '
        'TBSPluses
        '
        Me.TBSPluses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBSPluses.Location = New System.Drawing.Point(170, 992)
        Me.TBSPluses.Name = "TBSPluses"
        Me.TBSPluses.Size = New System.Drawing.Size(155, 20)
        Me.TBSPluses.TabIndex = 240
        '
        'Label71
        '
        Me.Label71.AutoSize = False
        Me.Label71.Location = New System.Drawing.Point(5, 1018)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(155, 20)
        Me.Label71.TabIndex = 241
        Me.Label71.Text = ""
        '
        'Label80
        '
        Me.Label80.AutoSize = False
        Me.Label80.Location = New System.Drawing.Point(170, 1018)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(155, 20)
        Me.Label80.TabIndex = 242
        Me.Label80.Text = ""
        '
        'LblSalSup
        '
        Me.LblSalSup.AutoSize = False
        Me.LblSalSup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSalSup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSalSup.Location = New System.Drawing.Point(5, 1044)
        Me.LblSalSup.Name = "LblSalSup"
        Me.LblSalSup.Size = New System.Drawing.Size(155, 20)
        Me.LblSalSup.TabIndex = 243
        Me.LblSalSup.Text = "0"
        '
        'TBSBSup
        '
        Me.TBSBSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBSBSup.Location = New System.Drawing.Point(170, 1044)
        Me.TBSBSup.Name = "TBSBSup"
        Me.TBSBSup.Size = New System.Drawing.Size(155, 20)
        Me.TBSBSup.TabIndex = 244
        '
        'Label82
        '
        Me.Label82.AutoSize = False
        Me.Label82.Location = New System.Drawing.Point(5, 1070)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(155, 20)
        Me.Label82.TabIndex = 245
        Me.Label82.Text = ""
        '
        'Label83
        '
        Me.Label83.AutoSize = False
        Me.Label83.Location = New System.Drawing.Point(170, 1070)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(155, 20)
        Me.Label83.TabIndex = 246
        Me.Label83.Text = ""
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.LblCTIRespon)
        Me.Panel5.Controls.Add(Me.LblMRespon)
        Me.Panel5.Controls.Add(Me.TBMResponsable)
        Me.Panel5.Controls.Add(Me.Label18)
        Me.Panel5.Controls.Add(Me.LblCTCResponsable)
        Me.Panel5.Controls.Add(Me.LblCTMatOfi)
        Me.Panel5.Controls.Add(Me.LblCTComplemento)
        Me.Panel5.Controls.Add(Me.LblCTIndirecto)
        Me.Panel5.Controls.Add(Me.LblCTSalarios)
        Me.Panel5.Controls.Add(Me.Label17)
        Me.Panel5.Controls.Add(Me.Label16)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.LblCostLibre3)
        Me.Panel5.Controls.Add(Me.TextBoxMOlibre3)
        Me.Panel5.Controls.Add(Me.LBLMOLibre3)
        Me.Panel5.Controls.Add(Me.LblCostLibre2)
        Me.Panel5.Controls.Add(Me.TextBoxMOlibre2)
        Me.Panel5.Controls.Add(Me.LBLMOLibre2)
        Me.Panel5.Controls.Add(Me.LblCostLibre1)
        Me.Panel5.Controls.Add(Me.TextBoxMOlibre1)
        Me.Panel5.Controls.Add(Me.LBLMOLibre1)
        Me.Panel5.Controls.Add(Me.LblCostoImpresora)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.LblPapel)
        Me.Panel5.Controls.Add(Me.LblCostPapel)
        Me.Panel5.Controls.Add(Me.CheckBoxCostoPapel)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Lblcomlibre)
        Me.Panel5.Controls.Add(Me.TBClibre)
        Me.Panel5.Controls.Add(Me.LblLib)
        Me.Panel5.Controls.Add(Me.LblCUniformidad)
        Me.Panel5.Controls.Add(Me.CheckBoxUniformidad)
        Me.Panel5.Controls.Add(Me.LblUnifo)
        Me.Panel5.Controls.Add(Me.LblPRL)
        Me.Panel5.Controls.Add(Me.LblCPRL)
        Me.Panel5.Controls.Add(Me.LblCVS)
        Me.Panel5.Controls.Add(Me.CheckBoxPRL)
        Me.Panel5.Controls.Add(Me.CheckBoxVS)
        Me.Panel5.Controls.Add(Me.LblVS)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.LblCIBajasAbsentismo)
        Me.Panel5.Controls.Add(Me.LblSegSocVac)
        Me.Panel5.Controls.Add(Me.LblSegSocial)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.TBAbsentbaja)
        Me.Panel5.Controls.Add(Me.LblAbstBajas)
        Me.Panel5.Controls.Add(Me.LblAbsenstismoBajas)
        Me.Panel5.Controls.Add(Me.Lbl56HorasSemanales)
        Me.Panel5.Controls.Add(Me.Lbl56HS)
        Me.Panel5.Controls.Add(Me.LblVacaciones)
        Me.Panel5.Controls.Add(Me.CheckBox56horas)
        Me.Panel5.Controls.Add(Me.CheckBoxVacaciones)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.LBLVSMonto)
        Me.Panel5.Controls.Add(Me.TBVSalario)
        Me.Panel5.Controls.Add(Me.LblVSalarios)
        Me.Panel5.Controls.Add(Me.LBLMPluses)
        Me.Panel5.Controls.Add(Me.TBpluses)
        Me.Panel5.Controls.Add(Me.LBLpluses)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.LblSalario)
        Me.Panel5.Controls.Add(Me.TBSalario)
        Me.Panel5.Controls.Add(Me.LblSalbruto)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.CheckBoxImpreToner)
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Location = New System.Drawing.Point(5, 5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(340, 1096)
        Me.Panel5.TabIndex = 247
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LblCosOfic)
        Me.GroupBox1.Controls.Add(Me.LblCostoComplemento)
        Me.GroupBox1.Controls.Add(Me.LblCostIndirectos)
        Me.GroupBox1.Controls.Add(Me.LblTotalrespon)
        Me.GroupBox1.Controls.Add(Me.LblAbtbaj)
        Me.GroupBox1.Controls.Add(Me.lbl56horas)
        Me.GroupBox1.Controls.Add(Me.LblSalarioVacaciones)
        Me.GroupBox1.Controls.Add(Me.LBLSumSalarios)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(325, 148)
        Me.GroupBox1.TabIndex = 248
        Me.GroupBox1.Text = "Responsable"
        '
        'LblCosOfic
        '
        Me.LblCosOfic.AutoSize = False
        Me.LblCosOfic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCosOfic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCosOfic.Location = New System.Drawing.Point(8, 18)
        Me.LblCosOfic.Name = "LblCosOfic"
        Me.LblCosOfic.Size = New System.Drawing.Size(145, 20)
        Me.LblCosOfic.TabIndex = 249
        Me.LblCosOfic.Text = "0"
        '
        'LblCostoComplemento
        '
        Me.LblCostoComplemento.AutoSize = False
        Me.LblCostoComplemento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostoComplemento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostoComplemento.Location = New System.Drawing.Point(163, 18)
        Me.LblCostoComplemento.Name = "LblCostoComplemento"
        Me.LblCostoComplemento.Size = New System.Drawing.Size(145, 20)
        Me.LblCostoComplemento.TabIndex = 250
        Me.LblCostoComplemento.Text = "0"
        '
        'LblCostIndirectos
        '
        Me.LblCostIndirectos.AutoSize = False
        Me.LblCostIndirectos.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostIndirectos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostIndirectos.Location = New System.Drawing.Point(8, 44)
        Me.LblCostIndirectos.Name = "LblCostIndirectos"
        Me.LblCostIndirectos.Size = New System.Drawing.Size(145, 20)
        Me.LblCostIndirectos.TabIndex = 251
        Me.LblCostIndirectos.Text = "0"
        '
        'LblTotalrespon
        '
        Me.LblTotalrespon.AutoSize = False
        Me.LblTotalrespon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTotalrespon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTotalrespon.Location = New System.Drawing.Point(163, 44)
        Me.LblTotalrespon.Name = "LblTotalrespon"
        Me.LblTotalrespon.Size = New System.Drawing.Size(145, 20)
        Me.LblTotalrespon.TabIndex = 252
        Me.LblTotalrespon.Text = "0"
        '
        'LblAbtbaj
        '
        Me.LblAbtbaj.AutoSize = False
        Me.LblAbtbaj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAbtbaj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblAbtbaj.Location = New System.Drawing.Point(8, 70)
        Me.LblAbtbaj.Name = "LblAbtbaj"
        Me.LblAbtbaj.Size = New System.Drawing.Size(145, 20)
        Me.LblAbtbaj.TabIndex = 253
        Me.LblAbtbaj.Text = "0"
        '
        'lbl56horas
        '
        Me.lbl56horas.AutoSize = False
        Me.lbl56horas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl56horas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl56horas.Location = New System.Drawing.Point(163, 70)
        Me.lbl56horas.Name = "lbl56horas"
        Me.lbl56horas.Size = New System.Drawing.Size(145, 20)
        Me.lbl56horas.TabIndex = 254
        Me.lbl56horas.Text = "0"
        '
        'LblSalarioVacaciones
        '
        Me.LblSalarioVacaciones.AutoSize = False
        Me.LblSalarioVacaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSalarioVacaciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSalarioVacaciones.Location = New System.Drawing.Point(8, 96)
        Me.LblSalarioVacaciones.Name = "LblSalarioVacaciones"
        Me.LblSalarioVacaciones.Size = New System.Drawing.Size(145, 20)
        Me.LblSalarioVacaciones.TabIndex = 255
        Me.LblSalarioVacaciones.Text = "0"
        '
        'LBLSumSalarios
        '
        Me.LBLSumSalarios.AutoSize = False
        Me.LBLSumSalarios.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLSumSalarios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBLSumSalarios.Location = New System.Drawing.Point(163, 96)
        Me.LBLSumSalarios.Name = "LBLSumSalarios"
        Me.LBLSumSalarios.Size = New System.Drawing.Size(145, 20)
        Me.LBLSumSalarios.TabIndex = 256
        Me.LBLSumSalarios.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = False
        Me.Label19.Location = New System.Drawing.Point(5, 160)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(155, 20)
        Me.Label19.TabIndex = 257
        Me.Label19.Text = ""
        '
        'LblCTIRespon
        '
        Me.LblCTIRespon.AutoSize = False
        Me.LblCTIRespon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTIRespon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTIRespon.Location = New System.Drawing.Point(170, 160)
        Me.LblCTIRespon.Name = "LblCTIRespon"
        Me.LblCTIRespon.Size = New System.Drawing.Size(155, 20)
        Me.LblCTIRespon.TabIndex = 258
        Me.LblCTIRespon.Text = "0"
        '
        'LblMRespon
        '
        Me.LblMRespon.AutoSize = False
        Me.LblMRespon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMRespon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMRespon.Location = New System.Drawing.Point(5, 186)
        Me.LblMRespon.Name = "LblMRespon"
        Me.LblMRespon.Size = New System.Drawing.Size(155, 20)
        Me.LblMRespon.TabIndex = 259
        Me.LblMRespon.Text = "0"
        '
        'TBMResponsable
        '
        Me.TBMResponsable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBMResponsable.Location = New System.Drawing.Point(170, 186)
        Me.TBMResponsable.Name = "TBMResponsable"
        Me.TBMResponsable.Size = New System.Drawing.Size(155, 20)
        Me.TBMResponsable.TabIndex = 260
        '
        'Label18
        '
        Me.Label18.AutoSize = False
        Me.Label18.Location = New System.Drawing.Point(5, 212)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(155, 20)
        Me.Label18.TabIndex = 261
        Me.Label18.Text = ""
        '
        'LblCTCResponsable
        '
        Me.LblCTCResponsable.AutoSize = False
        Me.LblCTCResponsable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTCResponsable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTCResponsable.Location = New System.Drawing.Point(170, 212)
        Me.LblCTCResponsable.Name = "LblCTCResponsable"
        Me.LblCTCResponsable.Size = New System.Drawing.Size(155, 20)
        Me.LblCTCResponsable.TabIndex = 262
        Me.LblCTCResponsable.Text = "0"
        '
        'LblCTMatOfi
        '
        Me.LblCTMatOfi.AutoSize = False
        Me.LblCTMatOfi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTMatOfi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTMatOfi.Location = New System.Drawing.Point(5, 238)
        Me.LblCTMatOfi.Name = "LblCTMatOfi"
        Me.LblCTMatOfi.Size = New System.Drawing.Size(155, 20)
        Me.LblCTMatOfi.TabIndex = 263
        Me.LblCTMatOfi.Text = "0"
        '
        'LblCTComplemento
        '
        Me.LblCTComplemento.AutoSize = False
        Me.LblCTComplemento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTComplemento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTComplemento.Location = New System.Drawing.Point(170, 238)
        Me.LblCTComplemento.Name = "LblCTComplemento"
        Me.LblCTComplemento.Size = New System.Drawing.Size(155, 20)
        Me.LblCTComplemento.TabIndex = 264
        Me.LblCTComplemento.Text = "0"
        '
        'LblCTIndirecto
        '
        Me.LblCTIndirecto.AutoSize = False
        Me.LblCTIndirecto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTIndirecto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTIndirecto.Location = New System.Drawing.Point(5, 264)
        Me.LblCTIndirecto.Name = "LblCTIndirecto"
        Me.LblCTIndirecto.Size = New System.Drawing.Size(155, 20)
        Me.LblCTIndirecto.TabIndex = 265
        Me.LblCTIndirecto.Text = "0"
        '
        'LblCTSalarios
        '
        Me.LblCTSalarios.AutoSize = False
        Me.LblCTSalarios.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTSalarios.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCTSalarios.Location = New System.Drawing.Point(170, 264)
        Me.LblCTSalarios.Name = "LblCTSalarios"
        Me.LblCTSalarios.Size = New System.Drawing.Size(155, 20)
        Me.LblCTSalarios.TabIndex = 266
        Me.LblCTSalarios.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = False
        Me.Label17.Location = New System.Drawing.Point(5, 290)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(155, 20)
        Me.Label17.TabIndex = 267
        Me.Label17.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = False
        Me.Label16.Location = New System.Drawing.Point(170, 290)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(155, 20)
        Me.Label16.TabIndex = 268
        Me.Label16.Text = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = False
        Me.Label14.Location = New System.Drawing.Point(5, 316)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(155, 20)
        Me.Label14.TabIndex = 269
        Me.Label14.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = False
        Me.Label13.Location = New System.Drawing.Point(170, 316)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(155, 20)
        Me.Label13.TabIndex = 270
        Me.Label13.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = False
        Me.Label12.Location = New System.Drawing.Point(5, 342)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(155, 20)
        Me.Label12.TabIndex = 271
        Me.Label12.Text = ""
        '
        'LblCostLibre3
        '
        Me.LblCostLibre3.AutoSize = False
        Me.LblCostLibre3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostLibre3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostLibre3.Location = New System.Drawing.Point(170, 342)
        Me.LblCostLibre3.Name = "LblCostLibre3"
        Me.LblCostLibre3.Size = New System.Drawing.Size(155, 20)
        Me.LblCostLibre3.TabIndex = 272
        Me.LblCostLibre3.Text = "0"
        '
        'TextBoxMOlibre3
        '
        Me.TextBoxMOlibre3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxMOlibre3.Location = New System.Drawing.Point(5, 368)
        Me.TextBoxMOlibre3.Name = "TextBoxMOlibre3"
        Me.TextBoxMOlibre3.Size = New System.Drawing.Size(155, 20)
        Me.TextBoxMOlibre3.TabIndex = 273
        '
        'LBLMOLibre3
        '
        Me.LBLMOLibre3.AutoSize = False
        Me.LBLMOLibre3.Location = New System.Drawing.Point(170, 368)
        Me.LBLMOLibre3.Name = "LBLMOLibre3"
        Me.LBLMOLibre3.Size = New System.Drawing.Size(155, 20)
        Me.LBLMOLibre3.TabIndex = 274
        Me.LBLMOLibre3.Text = "MOLibre3"
        '
        'LblCostLibre2
        '
        Me.LblCostLibre2.AutoSize = False
        Me.LblCostLibre2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostLibre2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostLibre2.Location = New System.Drawing.Point(5, 394)
        Me.LblCostLibre2.Name = "LblCostLibre2"
        Me.LblCostLibre2.Size = New System.Drawing.Size(155, 20)
        Me.LblCostLibre2.TabIndex = 275
        Me.LblCostLibre2.Text = "0"
        '
        'TextBoxMOlibre2
        '
        Me.TextBoxMOlibre2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxMOlibre2.Location = New System.Drawing.Point(170, 394)
        Me.TextBoxMOlibre2.Name = "TextBoxMOlibre2"
        Me.TextBoxMOlibre2.Size = New System.Drawing.Size(155, 20)
        Me.TextBoxMOlibre2.TabIndex = 276
        '
        'LBLMOLibre2
        '
        Me.LBLMOLibre2.AutoSize = False
        Me.LBLMOLibre2.Location = New System.Drawing.Point(5, 420)
        Me.LBLMOLibre2.Name = "LBLMOLibre2"
        Me.LBLMOLibre2.Size = New System.Drawing.Size(155, 20)
        Me.LBLMOLibre2.TabIndex = 277
        Me.LBLMOLibre2.Text = "MOLibre2"
        '
        'LblCostLibre1
        '
        Me.LblCostLibre1.AutoSize = False
        Me.LblCostLibre1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostLibre1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostLibre1.Location = New System.Drawing.Point(170, 420)
        Me.LblCostLibre1.Name = "LblCostLibre1"
        Me.LblCostLibre1.Size = New System.Drawing.Size(155, 20)
        Me.LblCostLibre1.TabIndex = 278
        Me.LblCostLibre1.Text = "0"
        '
        'TextBoxMOlibre1
        '
        Me.TextBoxMOlibre1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextBoxMOlibre1.Location = New System.Drawing.Point(5, 446)
        Me.TextBoxMOlibre1.Name = "TextBoxMOlibre1"
        Me.TextBoxMOlibre1.Size = New System.Drawing.Size(155, 20)
        Me.TextBoxMOlibre1.TabIndex = 279
        '
        'LBLMOLibre1
        '
        Me.LBLMOLibre1.AutoSize = False
        Me.LBLMOLibre1.Location = New System.Drawing.Point(170, 446)
        Me.LBLMOLibre1.Name = "LBLMOLibre1"
        Me.LBLMOLibre1.Size = New System.Drawing.Size(155, 20)
        Me.LBLMOLibre1.TabIndex = 280
        Me.LBLMOLibre1.Text = "MOLibre1"
        '
        'LblCostoImpresora
        '
        Me.LblCostoImpresora.AutoSize = False
        Me.LblCostoImpresora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostoImpresora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostoImpresora.Location = New System.Drawing.Point(5, 472)
        Me.LblCostoImpresora.Name = "LblCostoImpresora"
        Me.LblCostoImpresora.Size = New System.Drawing.Size(155, 20)
        Me.LblCostoImpresora.TabIndex = 281
        Me.LblCostoImpresora.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = False
        Me.Label15.Location = New System.Drawing.Point(170, 472)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(155, 20)
        Me.Label15.TabIndex = 282
        Me.Label15.Text = ""
        '
        'LblPapel
        '
        Me.LblPapel.AutoSize = False
        Me.LblPapel.Location = New System.Drawing.Point(5, 498)
        Me.LblPapel.Name = "LblPapel"
        Me.LblPapel.Size = New System.Drawing.Size(155, 20)
        Me.LblPapel.TabIndex = 283
        Me.LblPapel.Text = "Papel"
        '
        'LblCostPapel
        '
        Me.LblCostPapel.AutoSize = False
        Me.LblCostPapel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostPapel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostPapel.Location = New System.Drawing.Point(170, 498)
        Me.LblCostPapel.Name = "LblCostPapel"
        Me.LblCostPapel.Size = New System.Drawing.Size(155, 20)
        Me.LblCostPapel.TabIndex = 284
        Me.LblCostPapel.Text = "0"
        '
        'CheckBoxCostoPapel
        '
        Me.CheckBoxCostoPapel.AutoSize = True
        Me.CheckBoxCostoPapel.UseVisualStyleBackColor = True
        Me.CheckBoxCostoPapel.Location = New System.Drawing.Point(5, 524)
        Me.CheckBoxCostoPapel.Name = "CheckBoxCostoPapel"
        Me.CheckBoxCostoPapel.TabIndex = 285
        Me.CheckBoxCostoPapel.Text = "CostoPapel"
        '
        'Label11
        '
        Me.Label11.AutoSize = False
        Me.Label11.Location = New System.Drawing.Point(170, 524)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(155, 20)
        Me.Label11.TabIndex = 286
        Me.Label11.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = False
        Me.Label10.Location = New System.Drawing.Point(5, 550)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(155, 20)
        Me.Label10.TabIndex = 287
        Me.Label10.Text = ""
        '
        'Lblcomlibre
        '
        Me.Lblcomlibre.AutoSize = False
        Me.Lblcomlibre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lblcomlibre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lblcomlibre.Location = New System.Drawing.Point(170, 550)
        Me.Lblcomlibre.Name = "Lblcomlibre"
        Me.Lblcomlibre.Size = New System.Drawing.Size(155, 20)
        Me.Lblcomlibre.TabIndex = 288
        Me.Lblcomlibre.Text = "0"
        '
        'TBClibre
        '
        Me.TBClibre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBClibre.Location = New System.Drawing.Point(5, 576)
        Me.TBClibre.Name = "TBClibre"
        Me.TBClibre.Size = New System.Drawing.Size(155, 20)
        Me.TBClibre.TabIndex = 289
        '
        'LblLib
        '
        Me.LblLib.AutoSize = False
        Me.LblLib.Location = New System.Drawing.Point(170, 576)
        Me.LblLib.Name = "LblLib"
        Me.LblLib.Size = New System.Drawing.Size(155, 20)
        Me.LblLib.TabIndex = 290
        Me.LblLib.Text = "Lib"
        '
        'LblCUniformidad
        '
        Me.LblCUniformidad.AutoSize = False
        Me.LblCUniformidad.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCUniformidad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCUniformidad.Location = New System.Drawing.Point(5, 602)
        Me.LblCUniformidad.Name = "LblCUniformidad"
        Me.LblCUniformidad.Size = New System.Drawing.Size(155, 20)
        Me.LblCUniformidad.TabIndex = 291
        Me.LblCUniformidad.Text = "0"
        '
        'CheckBoxUniformidad
        '
        Me.CheckBoxUniformidad.AutoSize = True
        Me.CheckBoxUniformidad.UseVisualStyleBackColor = True
        Me.CheckBoxUniformidad.Location = New System.Drawing.Point(170, 602)
        Me.CheckBoxUniformidad.Name = "CheckBoxUniformidad"
        Me.CheckBoxUniformidad.TabIndex = 292
        Me.CheckBoxUniformidad.Text = "Uniformidad"
        '
        'LblUnifo
        '
        Me.LblUnifo.AutoSize = False
        Me.LblUnifo.Location = New System.Drawing.Point(5, 628)
        Me.LblUnifo.Name = "LblUnifo"
        Me.LblUnifo.Size = New System.Drawing.Size(155, 20)
        Me.LblUnifo.TabIndex = 293
        Me.LblUnifo.Text = "Unifo"
        '
        'LblPRL
        '
        Me.LblPRL.AutoSize = False
        Me.LblPRL.Location = New System.Drawing.Point(170, 628)
        Me.LblPRL.Name = "LblPRL"
        Me.LblPRL.Size = New System.Drawing.Size(155, 20)
        Me.LblPRL.TabIndex = 294
        Me.LblPRL.Text = "PRL"
        '
        'LblCPRL
        '
        Me.LblCPRL.AutoSize = False
        Me.LblCPRL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCPRL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCPRL.Location = New System.Drawing.Point(5, 654)
        Me.LblCPRL.Name = "LblCPRL"
        Me.LblCPRL.Size = New System.Drawing.Size(155, 20)
        Me.LblCPRL.TabIndex = 295
        Me.LblCPRL.Text = "0"
        '
        'LblCVS
        '
        Me.LblCVS.AutoSize = False
        Me.LblCVS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCVS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCVS.Location = New System.Drawing.Point(170, 654)
        Me.LblCVS.Name = "LblCVS"
        Me.LblCVS.Size = New System.Drawing.Size(155, 20)
        Me.LblCVS.TabIndex = 296
        Me.LblCVS.Text = "0"
        '
        'CheckBoxPRL
        '
        Me.CheckBoxPRL.AutoSize = True
        Me.CheckBoxPRL.UseVisualStyleBackColor = True
        Me.CheckBoxPRL.Location = New System.Drawing.Point(5, 680)
        Me.CheckBoxPRL.Name = "CheckBoxPRL"
        Me.CheckBoxPRL.TabIndex = 297
        Me.CheckBoxPRL.Text = "PRL"
        '
        'CheckBoxVS
        '
        Me.CheckBoxVS.AutoSize = True
        Me.CheckBoxVS.UseVisualStyleBackColor = True
        Me.CheckBoxVS.Location = New System.Drawing.Point(170, 680)
        Me.CheckBoxVS.Name = "CheckBoxVS"
        Me.CheckBoxVS.TabIndex = 298
        Me.CheckBoxVS.Text = "VS"
        '
        'LblVS
        '
        Me.LblVS.AutoSize = False
        Me.LblVS.Location = New System.Drawing.Point(5, 706)
        Me.LblVS.Name = "LblVS"
        Me.LblVS.Size = New System.Drawing.Size(155, 20)
        Me.LblVS.TabIndex = 299
        Me.LblVS.Text = "VS"
        '
        'Label9
        '
        Me.Label9.AutoSize = False
        Me.Label9.Location = New System.Drawing.Point(170, 706)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(155, 20)
        Me.Label9.TabIndex = 300
        Me.Label9.Text = ""
        '
        'LblCIBajasAbsentismo
        '
        Me.LblCIBajasAbsentismo.AutoSize = False
        Me.LblCIBajasAbsentismo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCIBajasAbsentismo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCIBajasAbsentismo.Location = New System.Drawing.Point(5, 732)
        Me.LblCIBajasAbsentismo.Name = "LblCIBajasAbsentismo"
        Me.LblCIBajasAbsentismo.Size = New System.Drawing.Size(155, 20)
        Me.LblCIBajasAbsentismo.TabIndex = 301
        Me.LblCIBajasAbsentismo.Text = "0"
        '
        'LblSegSocVac
        '
        Me.LblSegSocVac.AutoSize = False
        Me.LblSegSocVac.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSegSocVac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSegSocVac.Location = New System.Drawing.Point(170, 732)
        Me.LblSegSocVac.Name = "LblSegSocVac"
        Me.LblSegSocVac.Size = New System.Drawing.Size(155, 20)
        Me.LblSegSocVac.TabIndex = 302
        Me.LblSegSocVac.Text = "0"
        '
        'LblSegSocial
        '
        Me.LblSegSocial.AutoSize = False
        Me.LblSegSocial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSegSocial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSegSocial.Location = New System.Drawing.Point(5, 758)
        Me.LblSegSocial.Name = "LblSegSocial"
        Me.LblSegSocial.Size = New System.Drawing.Size(155, 20)
        Me.LblSegSocial.TabIndex = 303
        Me.LblSegSocial.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = False
        Me.Label8.Location = New System.Drawing.Point(170, 758)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(155, 20)
        Me.Label8.TabIndex = 304
        Me.Label8.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = False
        Me.Label7.Location = New System.Drawing.Point(5, 784)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(155, 20)
        Me.Label7.TabIndex = 305
        Me.Label7.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.Location = New System.Drawing.Point(170, 784)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(155, 20)
        Me.Label6.TabIndex = 306
        Me.Label6.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = False
        Me.Label5.Location = New System.Drawing.Point(5, 810)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(155, 20)
        Me.Label5.TabIndex = 307
        Me.Label5.Text = ""
        '
        'TBAbsentbaja
        '
        Me.TBAbsentbaja.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBAbsentbaja.Location = New System.Drawing.Point(170, 810)
        Me.TBAbsentbaja.Name = "TBAbsentbaja"
        Me.TBAbsentbaja.Size = New System.Drawing.Size(155, 20)
        Me.TBAbsentbaja.TabIndex = 308
        '
        'LblAbstBajas
        '
        Me.LblAbstBajas.AutoSize = False
        Me.LblAbstBajas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblAbstBajas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblAbstBajas.Location = New System.Drawing.Point(5, 836)
        Me.LblAbstBajas.Name = "LblAbstBajas"
        Me.LblAbstBajas.Size = New System.Drawing.Size(155, 20)
        Me.LblAbstBajas.TabIndex = 309
        Me.LblAbstBajas.Text = "0"
        '
        'LblAbsenstismoBajas
        '
        Me.LblAbsenstismoBajas.AutoSize = False
        Me.LblAbsenstismoBajas.Location = New System.Drawing.Point(170, 836)
        Me.LblAbsenstismoBajas.Name = "LblAbsenstismoBajas"
        Me.LblAbsenstismoBajas.Size = New System.Drawing.Size(155, 20)
        Me.LblAbsenstismoBajas.TabIndex = 310
        Me.LblAbsenstismoBajas.Text = "AbsenstismoBajas"
        '
        'Lbl56HorasSemanales
        '
        Me.Lbl56HorasSemanales.AutoSize = False
        Me.Lbl56HorasSemanales.Location = New System.Drawing.Point(5, 862)
        Me.Lbl56HorasSemanales.Name = "Lbl56HorasSemanales"
        Me.Lbl56HorasSemanales.Size = New System.Drawing.Size(155, 20)
        Me.Lbl56HorasSemanales.TabIndex = 311
        Me.Lbl56HorasSemanales.Text = "56HorasSemanales"
        '
        'Lbl56HS
        '
        Me.Lbl56HS.AutoSize = False
        Me.Lbl56HS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl56HS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbl56HS.Location = New System.Drawing.Point(170, 862)
        Me.Lbl56HS.Name = "Lbl56HS"
        Me.Lbl56HS.Size = New System.Drawing.Size(155, 20)
        Me.Lbl56HS.TabIndex = 312
        Me.Lbl56HS.Text = "0"
        '
        'LblVacaciones
        '
        Me.LblVacaciones.AutoSize = False
        Me.LblVacaciones.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblVacaciones.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblVacaciones.Location = New System.Drawing.Point(5, 888)
        Me.LblVacaciones.Name = "LblVacaciones"
        Me.LblVacaciones.Size = New System.Drawing.Size(155, 20)
        Me.LblVacaciones.TabIndex = 313
        Me.LblVacaciones.Text = "0"
        '
        'CheckBox56horas
        '
        Me.CheckBox56horas.AutoSize = True
        Me.CheckBox56horas.UseVisualStyleBackColor = True
        Me.CheckBox56horas.Location = New System.Drawing.Point(170, 888)
        Me.CheckBox56horas.Name = "CheckBox56horas"
        Me.CheckBox56horas.TabIndex = 314
        Me.CheckBox56horas.Text = "56horas"
        '
        'CheckBoxVacaciones
        '
        Me.CheckBoxVacaciones.AutoSize = True
        Me.CheckBoxVacaciones.UseVisualStyleBackColor = True
        Me.CheckBoxVacaciones.Location = New System.Drawing.Point(5, 914)
        Me.CheckBoxVacaciones.Name = "CheckBoxVacaciones"
        Me.CheckBoxVacaciones.TabIndex = 315
        Me.CheckBoxVacaciones.Text = "Vacaciones"
        '
        'Label3
        '
        Me.Label3.AutoSize = False
        Me.Label3.Location = New System.Drawing.Point(170, 914)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 20)
        Me.Label3.TabIndex = 316
        Me.Label3.Text = ""
        '
        'LBLVSMonto
        '
        Me.LBLVSMonto.AutoSize = False
        Me.LBLVSMonto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLVSMonto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBLVSMonto.Location = New System.Drawing.Point(5, 940)
        Me.LBLVSMonto.Name = "LBLVSMonto"
        Me.LBLVSMonto.Size = New System.Drawing.Size(155, 20)
        Me.LBLVSMonto.TabIndex = 317
        Me.LBLVSMonto.Text = "0"
        '
        'TBVSalario
        '
        Me.TBVSalario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBVSalario.Location = New System.Drawing.Point(170, 940)
        Me.TBVSalario.Name = "TBVSalario"
        Me.TBVSalario.Size = New System.Drawing.Size(155, 20)
        Me.TBVSalario.TabIndex = 318
        '
        'LblVSalarios
        '
        Me.LblVSalarios.AutoSize = False
        Me.LblVSalarios.Location = New System.Drawing.Point(5, 966)
        Me.LblVSalarios.Name = "LblVSalarios"
        Me.LblVSalarios.Size = New System.Drawing.Size(155, 20)
        Me.LblVSalarios.TabIndex = 319
        Me.LblVSalarios.Text = "VSalarios"
        '
        'LBLMPluses
        '
        Me.LBLMPluses.AutoSize = False
        Me.LBLMPluses.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBLMPluses.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBLMPluses.Location = New System.Drawing.Point(170, 966)
        Me.LBLMPluses.Name = "LBLMPluses"
        Me.LBLMPluses.Size = New System.Drawing.Size(155, 20)
        Me.LBLMPluses.TabIndex = 320
        Me.LBLMPluses.Text = "0"
        '
        'TBpluses
        '
        Me.TBpluses.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBpluses.Location = New System.Drawing.Point(5, 992)
        Me.TBpluses.Name = "TBpluses"
        Me.TBpluses.Size = New System.Drawing.Size(155, 20)
        Me.TBpluses.TabIndex = 321
        '
        'LBLpluses
        '
        Me.LBLpluses.AutoSize = False
        Me.LBLpluses.Location = New System.Drawing.Point(170, 992)
        Me.LBLpluses.Name = "LBLpluses"
        Me.LBLpluses.Size = New System.Drawing.Size(155, 20)
        Me.LBLpluses.TabIndex = 322
        Me.LBLpluses.Text = "pluses"
        '
        'Label4
        '
        Me.Label4.AutoSize = False
        Me.Label4.Location = New System.Drawing.Point(5, 1018)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 20)
        Me.Label4.TabIndex = 323
        Me.Label4.Text = ""
        '
        'LblSalario
        '
        Me.LblSalario.AutoSize = False
        Me.LblSalario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSalario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSalario.Location = New System.Drawing.Point(170, 1018)
        Me.LblSalario.Name = "LblSalario"
        Me.LblSalario.Size = New System.Drawing.Size(155, 20)
        Me.LblSalario.TabIndex = 324
        Me.LblSalario.Text = "0"
        '
        'TBSalario
        '
        Me.TBSalario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBSalario.Location = New System.Drawing.Point(5, 1044)
        Me.TBSalario.Name = "TBSalario"
        Me.TBSalario.Size = New System.Drawing.Size(155, 20)
        Me.TBSalario.TabIndex = 325
        '
        'LblSalbruto
        '
        Me.LblSalbruto.AutoSize = False
        Me.LblSalbruto.Location = New System.Drawing.Point(170, 1044)
        Me.LblSalbruto.Name = "LblSalbruto"
        Me.LblSalbruto.Size = New System.Drawing.Size(155, 20)
        Me.LblSalbruto.TabIndex = 326
        Me.LblSalbruto.Text = "Salbruto"
        '
        'Label2
        '
        Me.Label2.AutoSize = False
        Me.Label2.Location = New System.Drawing.Point(5, 1070)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 20)
        Me.Label2.TabIndex = 327
        Me.Label2.Text = ""
        '
        'CheckBoxImpreToner
        '
        Me.CheckBoxImpreToner.AutoSize = True
        Me.CheckBoxImpreToner.UseVisualStyleBackColor = True
        Me.CheckBoxImpreToner.Location = New System.Drawing.Point(170, 1070)
        Me.CheckBoxImpreToner.Name = "CheckBoxImpreToner"
        Me.CheckBoxImpreToner.TabIndex = 328
        Me.CheckBoxImpreToner.Text = "ImpreToner"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.Panel9)
        Me.Panel3.AutoScroll = True
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 610)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1400, 190)
        Me.Panel3.TabIndex = 329
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.TBHabExternealizadas)
        Me.Panel11.Controls.Add(Me.Label36)
        Me.Panel11.Controls.Add(Me.Label40)
        Me.Panel11.Controls.Add(Me.LblPrecioHabitacion)
        Me.Panel11.Controls.Add(Me.Label140)
        Me.Panel11.Controls.Add(Me.LblPreXConcepOtrosCostes)
        Me.Panel11.Controls.Add(Me.Label139)
        Me.Panel11.Controls.Add(Me.LblPreXConcepLimpiadora)
        Me.Panel11.Controls.Add(Me.LblPreXConcepMozo)
        Me.Panel11.Controls.Add(Me.LblPreXConcepSupervisora)
        Me.Panel11.Controls.Add(Me.LblPreXConcepResponsables)
        Me.Panel11.Controls.Add(Me.Label142)
        Me.Panel11.Controls.Add(Me.Label144)
        Me.Panel11.Controls.Add(Me.Label147)
        Me.Panel11.Controls.Add(Me.Label148)
        Me.Panel11.Controls.Add(Me.Label149)
        Me.Panel11.Controls.Add(Me.LblCPALimpiadora)
        Me.Panel11.Controls.Add(Me.LblCPAMozo)
        Me.Panel11.Controls.Add(Me.LblCPASupervisora)
        Me.Panel11.Controls.Add(Me.LblCPARespon)
        Me.Panel11.Controls.Add(Me.LblCostPersAnTotales)
        Me.Panel11.Controls.Add(Me.Label115)
        Me.Panel11.Controls.Add(Me.Label133)
        Me.Panel11.Controls.Add(Me.Label135)
        Me.Panel11.Controls.Add(Me.Label136)
        Me.Panel11.Controls.Add(Me.Label137)
        Me.Panel11.Controls.Add(Me.LblOCTotal)
        Me.Panel11.Controls.Add(Me.Label116)
        Me.Panel11.Controls.Add(Me.Label117)
        Me.Panel11.Controls.Add(Me.TBOCDoble)
        Me.Panel11.Controls.Add(Me.Label122)
        Me.Panel11.Controls.Add(Me.TBOCBolGrande)
        Me.Panel11.Controls.Add(Me.Label128)
        Me.Panel11.Controls.Add(Me.TBOCBolPeque)
        Me.Panel11.Controls.Add(Me.Label129)
        Me.Panel11.Controls.Add(Me.TBOCRetraso)
        Me.Panel11.Controls.Add(Me.Label131)
        Me.Panel11.Controls.Add(Me.LblDiasTrab2)
        Me.Panel11.Controls.Add(Me.MTBDiasTrab)
        Me.Panel11.Controls.Add(Me.LblRatioLimp)
        Me.Panel11.Controls.Add(Me.LblRatioMozo)
        Me.Panel11.Controls.Add(Me.LblRatioPaxcSuper)
        Me.Panel11.Controls.Add(Me.LblRatResImput)
        Me.Panel11.Controls.Add(Me.Label109)
        Me.Panel11.Controls.Add(Me.Label108)
        Me.Panel11.Controls.Add(Me.Label99)
        Me.Panel11.Controls.Add(Me.TBRratioLimpiadora)
        Me.Panel11.Controls.Add(Me.Label95)
        Me.Panel11.Controls.Add(Me.TBRratioMozo)
        Me.Panel11.Controls.Add(Me.Label89)
        Me.Panel11.Controls.Add(Me.TBRratioSupervisora)
        Me.Panel11.Controls.Add(Me.Label78)
        Me.Panel11.Controls.Add(Me.TBRratioRespImput)
        Me.Panel11.Controls.Add(Me.Label72)
        Me.Panel11.Controls.Add(Me.Lbltothabano)
        Me.Panel11.Controls.Add(Me.LblOcupac)
        Me.Panel11.Controls.Add(Me.LblhabExt)
        Me.Panel11.Controls.Add(Me.Lblporhabitaano)
        Me.Panel11.Controls.Add(Me.Label65)
        Me.Panel11.Controls.Add(Me.TBdeOcupacion)
        Me.Panel11.Controls.Add(Me.Label51)
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Location = New System.Drawing.Point(360, 5)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1020, 326)
        Me.Panel11.TabIndex = 330
        '
        'TBHabExternealizadas
        '
        Me.TBHabExternealizadas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBHabExternealizadas.Location = New System.Drawing.Point(5, 30)
        Me.TBHabExternealizadas.Name = "TBHabExternealizadas"
        Me.TBHabExternealizadas.Size = New System.Drawing.Size(158, 20)
        Me.TBHabExternealizadas.TabIndex = 331
        '
        'Label36
        '
        Me.Label36.AutoSize = False
        Me.Label36.Location = New System.Drawing.Point(173, 30)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(158, 20)
        Me.Label36.TabIndex = 332
        Me.Label36.Text = ""
        '
        'Label40
        '
        Me.Label40.AutoSize = False
        Me.Label40.Location = New System.Drawing.Point(341, 30)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(158, 20)
        Me.Label40.TabIndex = 333
        Me.Label40.Text = ""
        '
        'LblPrecioHabitacion
        '
        Me.LblPrecioHabitacion.AutoSize = False
        Me.LblPrecioHabitacion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPrecioHabitacion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPrecioHabitacion.Location = New System.Drawing.Point(509, 30)
        Me.LblPrecioHabitacion.Name = "LblPrecioHabitacion"
        Me.LblPrecioHabitacion.Size = New System.Drawing.Size(158, 20)
        Me.LblPrecioHabitacion.TabIndex = 334
        Me.LblPrecioHabitacion.Text = "0"
        '
        'Label140
        '
        Me.Label140.AutoSize = False
        Me.Label140.Location = New System.Drawing.Point(677, 30)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(158, 20)
        Me.Label140.TabIndex = 335
        Me.Label140.Text = ""
        '
        'LblPreXConcepOtrosCostes
        '
        Me.LblPreXConcepOtrosCostes.AutoSize = False
        Me.LblPreXConcepOtrosCostes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPreXConcepOtrosCostes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPreXConcepOtrosCostes.Location = New System.Drawing.Point(845, 30)
        Me.LblPreXConcepOtrosCostes.Name = "LblPreXConcepOtrosCostes"
        Me.LblPreXConcepOtrosCostes.Size = New System.Drawing.Size(158, 20)
        Me.LblPreXConcepOtrosCostes.TabIndex = 336
        Me.LblPreXConcepOtrosCostes.Text = "0"
        '
        'Label139
        '
        Me.Label139.AutoSize = False
        Me.Label139.Location = New System.Drawing.Point(5, 56)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(158, 20)
        Me.Label139.TabIndex = 337
        Me.Label139.Text = ""
        '
        'LblPreXConcepLimpiadora
        '
        Me.LblPreXConcepLimpiadora.AutoSize = False
        Me.LblPreXConcepLimpiadora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPreXConcepLimpiadora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPreXConcepLimpiadora.Location = New System.Drawing.Point(173, 56)
        Me.LblPreXConcepLimpiadora.Name = "LblPreXConcepLimpiadora"
        Me.LblPreXConcepLimpiadora.Size = New System.Drawing.Size(158, 20)
        Me.LblPreXConcepLimpiadora.TabIndex = 338
        Me.LblPreXConcepLimpiadora.Text = "0"
        '
        'LblPreXConcepMozo
        '
        Me.LblPreXConcepMozo.AutoSize = False
        Me.LblPreXConcepMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPreXConcepMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPreXConcepMozo.Location = New System.Drawing.Point(341, 56)
        Me.LblPreXConcepMozo.Name = "LblPreXConcepMozo"
        Me.LblPreXConcepMozo.Size = New System.Drawing.Size(158, 20)
        Me.LblPreXConcepMozo.TabIndex = 339
        Me.LblPreXConcepMozo.Text = "0"
        '
        'LblPreXConcepSupervisora
        '
        Me.LblPreXConcepSupervisora.AutoSize = False
        Me.LblPreXConcepSupervisora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPreXConcepSupervisora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPreXConcepSupervisora.Location = New System.Drawing.Point(509, 56)
        Me.LblPreXConcepSupervisora.Name = "LblPreXConcepSupervisora"
        Me.LblPreXConcepSupervisora.Size = New System.Drawing.Size(158, 20)
        Me.LblPreXConcepSupervisora.TabIndex = 340
        Me.LblPreXConcepSupervisora.Text = "0"
        '
        'LblPreXConcepResponsables
        '
        Me.LblPreXConcepResponsables.AutoSize = False
        Me.LblPreXConcepResponsables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblPreXConcepResponsables.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPreXConcepResponsables.Location = New System.Drawing.Point(677, 56)
        Me.LblPreXConcepResponsables.Name = "LblPreXConcepResponsables"
        Me.LblPreXConcepResponsables.Size = New System.Drawing.Size(158, 20)
        Me.LblPreXConcepResponsables.TabIndex = 341
        Me.LblPreXConcepResponsables.Text = "0"
        '
        'Label142
        '
        Me.Label142.AutoSize = False
        Me.Label142.Location = New System.Drawing.Point(845, 56)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(158, 20)
        Me.Label142.TabIndex = 342
        Me.Label142.Text = ""
        '
        'Label144
        '
        Me.Label144.AutoSize = False
        Me.Label144.Location = New System.Drawing.Point(5, 82)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(158, 20)
        Me.Label144.TabIndex = 343
        Me.Label144.Text = ""
        '
        'Label147
        '
        Me.Label147.AutoSize = False
        Me.Label147.Location = New System.Drawing.Point(173, 82)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(158, 20)
        Me.Label147.TabIndex = 344
        Me.Label147.Text = ""
        '
        'Label148
        '
        Me.Label148.AutoSize = False
        Me.Label148.Location = New System.Drawing.Point(341, 82)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(158, 20)
        Me.Label148.TabIndex = 345
        Me.Label148.Text = ""
        '
        'Label149
        '
        Me.Label149.AutoSize = False
        Me.Label149.Location = New System.Drawing.Point(509, 82)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(158, 20)
        Me.Label149.TabIndex = 346
        Me.Label149.Text = ""
        '
        'LblCPALimpiadora
        '
        Me.LblCPALimpiadora.AutoSize = False
        Me.LblCPALimpiadora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCPALimpiadora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCPALimpiadora.Location = New System.Drawing.Point(677, 82)
        Me.LblCPALimpiadora.Name = "LblCPALimpiadora"
        Me.LblCPALimpiadora.Size = New System.Drawing.Size(158, 20)
        Me.LblCPALimpiadora.TabIndex = 347
        Me.LblCPALimpiadora.Text = "0"
        '
        'LblCPAMozo
        '
        Me.LblCPAMozo.AutoSize = False
        Me.LblCPAMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCPAMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCPAMozo.Location = New System.Drawing.Point(845, 82)
        Me.LblCPAMozo.Name = "LblCPAMozo"
        Me.LblCPAMozo.Size = New System.Drawing.Size(158, 20)
        Me.LblCPAMozo.TabIndex = 348
        Me.LblCPAMozo.Text = "0"
        '
        'LblCPASupervisora
        '
        Me.LblCPASupervisora.AutoSize = False
        Me.LblCPASupervisora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCPASupervisora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCPASupervisora.Location = New System.Drawing.Point(5, 108)
        Me.LblCPASupervisora.Name = "LblCPASupervisora"
        Me.LblCPASupervisora.Size = New System.Drawing.Size(158, 20)
        Me.LblCPASupervisora.TabIndex = 349
        Me.LblCPASupervisora.Text = "0"
        '
        'LblCPARespon
        '
        Me.LblCPARespon.AutoSize = False
        Me.LblCPARespon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCPARespon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCPARespon.Location = New System.Drawing.Point(173, 108)
        Me.LblCPARespon.Name = "LblCPARespon"
        Me.LblCPARespon.Size = New System.Drawing.Size(158, 20)
        Me.LblCPARespon.TabIndex = 350
        Me.LblCPARespon.Text = "0"
        '
        'LblCostPersAnTotales
        '
        Me.LblCostPersAnTotales.AutoSize = False
        Me.LblCostPersAnTotales.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCostPersAnTotales.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCostPersAnTotales.Location = New System.Drawing.Point(341, 108)
        Me.LblCostPersAnTotales.Name = "LblCostPersAnTotales"
        Me.LblCostPersAnTotales.Size = New System.Drawing.Size(158, 20)
        Me.LblCostPersAnTotales.TabIndex = 351
        Me.LblCostPersAnTotales.Text = "0"
        '
        'Label115
        '
        Me.Label115.AutoSize = False
        Me.Label115.Location = New System.Drawing.Point(509, 108)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(158, 20)
        Me.Label115.TabIndex = 352
        Me.Label115.Text = ""
        '
        'Label133
        '
        Me.Label133.AutoSize = False
        Me.Label133.Location = New System.Drawing.Point(677, 108)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(158, 20)
        Me.Label133.TabIndex = 353
        Me.Label133.Text = ""
        '
        'Label135
        '
        Me.Label135.AutoSize = False
        Me.Label135.Location = New System.Drawing.Point(845, 108)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(158, 20)
        Me.Label135.TabIndex = 354
        Me.Label135.Text = ""
        '
        'Label136
        '
        Me.Label136.AutoSize = False
        Me.Label136.Location = New System.Drawing.Point(5, 134)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(158, 20)
        Me.Label136.TabIndex = 355
        Me.Label136.Text = ""
        '
        'Label137
        '
        Me.Label137.AutoSize = False
        Me.Label137.Location = New System.Drawing.Point(173, 134)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(158, 20)
        Me.Label137.TabIndex = 356
        Me.Label137.Text = ""
        '
        'LblOCTotal
        '
        Me.LblOCTotal.AutoSize = False
        Me.LblOCTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblOCTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblOCTotal.Location = New System.Drawing.Point(341, 134)
        Me.LblOCTotal.Name = "LblOCTotal"
        Me.LblOCTotal.Size = New System.Drawing.Size(158, 20)
        Me.LblOCTotal.TabIndex = 357
        Me.LblOCTotal.Text = "0"
        '
        'Label116
        '
        Me.Label116.AutoSize = False
        Me.Label116.Location = New System.Drawing.Point(509, 134)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(158, 20)
        Me.Label116.TabIndex = 358
        Me.Label116.Text = ""
        '
        'Label117
        '
        Me.Label117.AutoSize = False
        Me.Label117.Location = New System.Drawing.Point(677, 134)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(158, 20)
        Me.Label117.TabIndex = 359
        Me.Label117.Text = ""
        '
        'TBOCDoble
        '
        Me.TBOCDoble.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBOCDoble.Location = New System.Drawing.Point(845, 134)
        Me.TBOCDoble.Name = "TBOCDoble"
        Me.TBOCDoble.Size = New System.Drawing.Size(158, 20)
        Me.TBOCDoble.TabIndex = 360
        '
        'Label122
        '
        Me.Label122.AutoSize = False
        Me.Label122.Location = New System.Drawing.Point(5, 160)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(158, 20)
        Me.Label122.TabIndex = 361
        Me.Label122.Text = ""
        '
        'TBOCBolGrande
        '
        Me.TBOCBolGrande.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBOCBolGrande.Location = New System.Drawing.Point(173, 160)
        Me.TBOCBolGrande.Name = "TBOCBolGrande"
        Me.TBOCBolGrande.Size = New System.Drawing.Size(158, 20)
        Me.TBOCBolGrande.TabIndex = 362
        '
        'Label128
        '
        Me.Label128.AutoSize = False
        Me.Label128.Location = New System.Drawing.Point(341, 160)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(158, 20)
        Me.Label128.TabIndex = 363
        Me.Label128.Text = ""
        '
        'TBOCBolPeque
        '
        Me.TBOCBolPeque.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBOCBolPeque.Location = New System.Drawing.Point(509, 160)
        Me.TBOCBolPeque.Name = "TBOCBolPeque"
        Me.TBOCBolPeque.Size = New System.Drawing.Size(158, 20)
        Me.TBOCBolPeque.TabIndex = 364
        '
        'Label129
        '
        Me.Label129.AutoSize = False
        Me.Label129.Location = New System.Drawing.Point(677, 160)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(158, 20)
        Me.Label129.TabIndex = 365
        Me.Label129.Text = ""
        '
        'TBOCRetraso
        '
        Me.TBOCRetraso.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBOCRetraso.Location = New System.Drawing.Point(845, 160)
        Me.TBOCRetraso.Name = "TBOCRetraso"
        Me.TBOCRetraso.Size = New System.Drawing.Size(158, 20)
        Me.TBOCRetraso.TabIndex = 366
        '
        'Label131
        '
        Me.Label131.AutoSize = False
        Me.Label131.Location = New System.Drawing.Point(5, 186)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(158, 20)
        Me.Label131.TabIndex = 367
        Me.Label131.Text = ""
        '
        'LblDiasTrab2
        '
        Me.LblDiasTrab2.AutoSize = False
        Me.LblDiasTrab2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblDiasTrab2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblDiasTrab2.Location = New System.Drawing.Point(173, 186)
        Me.LblDiasTrab2.Name = "LblDiasTrab2"
        Me.LblDiasTrab2.Size = New System.Drawing.Size(158, 20)
        Me.LblDiasTrab2.TabIndex = 368
        Me.LblDiasTrab2.Text = "0"
        '
        'MTBDiasTrab
        '
        Me.MTBDiasTrab.Mask = "000"
        Me.MTBDiasTrab.Location = New System.Drawing.Point(341, 186)
        Me.MTBDiasTrab.Name = "MTBDiasTrab"
        Me.MTBDiasTrab.Size = New System.Drawing.Size(158, 20)
        Me.MTBDiasTrab.TabIndex = 369
        '
        'LblRatioLimp
        '
        Me.LblRatioLimp.AutoSize = False
        Me.LblRatioLimp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRatioLimp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRatioLimp.Location = New System.Drawing.Point(509, 186)
        Me.LblRatioLimp.Name = "LblRatioLimp"
        Me.LblRatioLimp.Size = New System.Drawing.Size(158, 20)
        Me.LblRatioLimp.TabIndex = 370
        Me.LblRatioLimp.Text = "0"
        '
        'LblRatioMozo
        '
        Me.LblRatioMozo.AutoSize = False
        Me.LblRatioMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRatioMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRatioMozo.Location = New System.Drawing.Point(677, 186)
        Me.LblRatioMozo.Name = "LblRatioMozo"
        Me.LblRatioMozo.Size = New System.Drawing.Size(158, 20)
        Me.LblRatioMozo.TabIndex = 371
        Me.LblRatioMozo.Text = "0"
        '
        'LblRatioPaxcSuper
        '
        Me.LblRatioPaxcSuper.AutoSize = False
        Me.LblRatioPaxcSuper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRatioPaxcSuper.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRatioPaxcSuper.Location = New System.Drawing.Point(845, 186)
        Me.LblRatioPaxcSuper.Name = "LblRatioPaxcSuper"
        Me.LblRatioPaxcSuper.Size = New System.Drawing.Size(158, 20)
        Me.LblRatioPaxcSuper.TabIndex = 372
        Me.LblRatioPaxcSuper.Text = "0"
        '
        'LblRatResImput
        '
        Me.LblRatResImput.AutoSize = False
        Me.LblRatResImput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRatResImput.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRatResImput.Location = New System.Drawing.Point(5, 212)
        Me.LblRatResImput.Name = "LblRatResImput"
        Me.LblRatResImput.Size = New System.Drawing.Size(158, 20)
        Me.LblRatResImput.TabIndex = 373
        Me.LblRatResImput.Text = "0"
        '
        'Label109
        '
        Me.Label109.AutoSize = False
        Me.Label109.Location = New System.Drawing.Point(173, 212)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(158, 20)
        Me.Label109.TabIndex = 374
        Me.Label109.Text = ""
        '
        'Label108
        '
        Me.Label108.AutoSize = False
        Me.Label108.Location = New System.Drawing.Point(341, 212)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(158, 20)
        Me.Label108.TabIndex = 375
        Me.Label108.Text = ""
        '
        'Label99
        '
        Me.Label99.AutoSize = False
        Me.Label99.Location = New System.Drawing.Point(509, 212)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(158, 20)
        Me.Label99.TabIndex = 376
        Me.Label99.Text = ""
        '
        'TBRratioLimpiadora
        '
        Me.TBRratioLimpiadora.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBRratioLimpiadora.Location = New System.Drawing.Point(677, 212)
        Me.TBRratioLimpiadora.Name = "TBRratioLimpiadora"
        Me.TBRratioLimpiadora.Size = New System.Drawing.Size(158, 20)
        Me.TBRratioLimpiadora.TabIndex = 377
        '
        'Label95
        '
        Me.Label95.AutoSize = False
        Me.Label95.Location = New System.Drawing.Point(845, 212)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(158, 20)
        Me.Label95.TabIndex = 378
        Me.Label95.Text = ""
        '
        'TBRratioMozo
        '
        Me.TBRratioMozo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBRratioMozo.Location = New System.Drawing.Point(5, 238)
        Me.TBRratioMozo.Name = "TBRratioMozo"
        Me.TBRratioMozo.Size = New System.Drawing.Size(158, 20)
        Me.TBRratioMozo.TabIndex = 379
        '
        'Label89
        '
        Me.Label89.AutoSize = False
        Me.Label89.Location = New System.Drawing.Point(173, 238)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(158, 20)
        Me.Label89.TabIndex = 380
        Me.Label89.Text = ""
        '
        'TBRratioSupervisora
        '
        Me.TBRratioSupervisora.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBRratioSupervisora.Location = New System.Drawing.Point(341, 238)
        Me.TBRratioSupervisora.Name = "TBRratioSupervisora"
        Me.TBRratioSupervisora.Size = New System.Drawing.Size(158, 20)
        Me.TBRratioSupervisora.TabIndex = 381
        '
        'Label78
        '
        Me.Label78.AutoSize = False
        Me.Label78.Location = New System.Drawing.Point(509, 238)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(158, 20)
        Me.Label78.TabIndex = 382
        Me.Label78.Text = ""
        '
        'TBRratioRespImput
        '
        Me.TBRratioRespImput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBRratioRespImput.Location = New System.Drawing.Point(677, 238)
        Me.TBRratioRespImput.Name = "TBRratioRespImput"
        Me.TBRratioRespImput.Size = New System.Drawing.Size(158, 20)
        Me.TBRratioRespImput.TabIndex = 383
        '
        'Label72
        '
        Me.Label72.AutoSize = False
        Me.Label72.Location = New System.Drawing.Point(845, 238)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(158, 20)
        Me.Label72.TabIndex = 384
        Me.Label72.Text = ""
        '
        'Lbltothabano
        '
        Me.Lbltothabano.AutoSize = False
        Me.Lbltothabano.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbltothabano.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbltothabano.Location = New System.Drawing.Point(5, 264)
        Me.Lbltothabano.Name = "Lbltothabano"
        Me.Lbltothabano.Size = New System.Drawing.Size(158, 20)
        Me.Lbltothabano.TabIndex = 385
        Me.Lbltothabano.Text = "0"
        '
        'LblOcupac
        '
        Me.LblOcupac.AutoSize = False
        Me.LblOcupac.Location = New System.Drawing.Point(173, 264)
        Me.LblOcupac.Name = "LblOcupac"
        Me.LblOcupac.Size = New System.Drawing.Size(158, 20)
        Me.LblOcupac.TabIndex = 386
        Me.LblOcupac.Text = "Ocupac"
        '
        'LblhabExt
        '
        Me.LblhabExt.AutoSize = False
        Me.LblhabExt.Location = New System.Drawing.Point(341, 264)
        Me.LblhabExt.Name = "LblhabExt"
        Me.LblhabExt.Size = New System.Drawing.Size(158, 20)
        Me.LblhabExt.TabIndex = 387
        Me.LblhabExt.Text = "habExt"
        '
        'Lblporhabitaano
        '
        Me.Lblporhabitaano.AutoSize = False
        Me.Lblporhabitaano.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lblporhabitaano.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lblporhabitaano.Location = New System.Drawing.Point(509, 264)
        Me.Lblporhabitaano.Name = "Lblporhabitaano"
        Me.Lblporhabitaano.Size = New System.Drawing.Size(158, 20)
        Me.Lblporhabitaano.TabIndex = 388
        Me.Lblporhabitaano.Text = "0"
        '
        'Label65
        '
        Me.Label65.AutoSize = False
        Me.Label65.Location = New System.Drawing.Point(677, 264)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(158, 20)
        Me.Label65.TabIndex = 389
        Me.Label65.Text = ""
        '
        'TBdeOcupacion
        '
        Me.TBdeOcupacion.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TBdeOcupacion.Location = New System.Drawing.Point(845, 264)
        Me.TBdeOcupacion.Name = "TBdeOcupacion"
        Me.TBdeOcupacion.Size = New System.Drawing.Size(158, 20)
        Me.TBdeOcupacion.TabIndex = 390
        '
        'Label51
        '
        Me.Label51.AutoSize = False
        Me.Label51.Location = New System.Drawing.Point(5, 290)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(158, 20)
        Me.Label51.TabIndex = 391
        Me.Label51.Text = ""
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Lbltotalestodosmargenes)
        Me.Panel9.Controls.Add(Me.Label38)
        Me.Panel9.Controls.Add(Me.LblMargTotalLimpiadora)
        Me.Panel9.Controls.Add(Me.LblMargTotalMozo)
        Me.Panel9.Controls.Add(Me.LblMargTotalSupervisora)
        Me.Panel9.Controls.Add(Me.LblMargTotalResponsable)
        Me.Panel9.Controls.Add(Me.Label34)
        Me.Panel9.Controls.Add(Me.Label28)
        Me.Panel9.Controls.Add(Me.Label26)
        Me.Panel9.Controls.Add(Me.Label25)
        Me.Panel9.Controls.Add(Me.Label21)
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Location = New System.Drawing.Point(5, 5)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(340, 196)
        Me.Panel9.TabIndex = 392
        '
        'Lbltotalestodosmargenes
        '
        Me.Lbltotalestodosmargenes.AutoSize = False
        Me.Lbltotalestodosmargenes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbltotalestodosmargenes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lbltotalestodosmargenes.Location = New System.Drawing.Point(5, 30)
        Me.Lbltotalestodosmargenes.Name = "Lbltotalestodosmargenes"
        Me.Lbltotalestodosmargenes.Size = New System.Drawing.Size(155, 20)
        Me.Lbltotalestodosmargenes.TabIndex = 393
        Me.Lbltotalestodosmargenes.Text = "0"
        '
        'Label38
        '
        Me.Label38.AutoSize = False
        Me.Label38.Location = New System.Drawing.Point(170, 30)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(155, 20)
        Me.Label38.TabIndex = 394
        Me.Label38.Text = ""
        '
        'LblMargTotalLimpiadora
        '
        Me.LblMargTotalLimpiadora.AutoSize = False
        Me.LblMargTotalLimpiadora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMargTotalLimpiadora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMargTotalLimpiadora.Location = New System.Drawing.Point(5, 56)
        Me.LblMargTotalLimpiadora.Name = "LblMargTotalLimpiadora"
        Me.LblMargTotalLimpiadora.Size = New System.Drawing.Size(155, 20)
        Me.LblMargTotalLimpiadora.TabIndex = 395
        Me.LblMargTotalLimpiadora.Text = "0"
        '
        'LblMargTotalMozo
        '
        Me.LblMargTotalMozo.AutoSize = False
        Me.LblMargTotalMozo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMargTotalMozo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMargTotalMozo.Location = New System.Drawing.Point(170, 56)
        Me.LblMargTotalMozo.Name = "LblMargTotalMozo"
        Me.LblMargTotalMozo.Size = New System.Drawing.Size(155, 20)
        Me.LblMargTotalMozo.TabIndex = 396
        Me.LblMargTotalMozo.Text = "0"
        '
        'LblMargTotalSupervisora
        '
        Me.LblMargTotalSupervisora.AutoSize = False
        Me.LblMargTotalSupervisora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMargTotalSupervisora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMargTotalSupervisora.Location = New System.Drawing.Point(5, 82)
        Me.LblMargTotalSupervisora.Name = "LblMargTotalSupervisora"
        Me.LblMargTotalSupervisora.Size = New System.Drawing.Size(155, 20)
        Me.LblMargTotalSupervisora.TabIndex = 397
        Me.LblMargTotalSupervisora.Text = "0"
        '
        'LblMargTotalResponsable
        '
        Me.LblMargTotalResponsable.AutoSize = False
        Me.LblMargTotalResponsable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblMargTotalResponsable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMargTotalResponsable.Location = New System.Drawing.Point(170, 82)
        Me.LblMargTotalResponsable.Name = "LblMargTotalResponsable"
        Me.LblMargTotalResponsable.Size = New System.Drawing.Size(155, 20)
        Me.LblMargTotalResponsable.TabIndex = 398
        Me.LblMargTotalResponsable.Text = "0"
        '
        'Label34
        '
        Me.Label34.AutoSize = False
        Me.Label34.Location = New System.Drawing.Point(5, 108)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(155, 20)
        Me.Label34.TabIndex = 399
        Me.Label34.Text = ""
        '
        'Label28
        '
        Me.Label28.AutoSize = False
        Me.Label28.Location = New System.Drawing.Point(170, 108)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(155, 20)
        Me.Label28.TabIndex = 400
        Me.Label28.Text = ""
        '
        'Label26
        '
        Me.Label26.AutoSize = False
        Me.Label26.Location = New System.Drawing.Point(5, 134)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(155, 20)
        Me.Label26.TabIndex = 401
        Me.Label26.Text = ""
        '
        'Label25
        '
        Me.Label25.AutoSize = False
        Me.Label25.Location = New System.Drawing.Point(170, 134)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(155, 20)
        Me.Label25.TabIndex = 402
        Me.Label25.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = False
        Me.Label21.Location = New System.Drawing.Point(5, 160)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(155, 20)
        Me.Label21.TabIndex = 403
        Me.Label21.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TexBCliente)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1400, 50)
        Me.Panel1.TabIndex = 404
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 405
        Me.Label1.Text = "Cliente"
        '
        'TexBCliente
        '
        Me.TexBCliente.Location = New System.Drawing.Point(80, 14)
        Me.TexBCliente.Name = "TexBCliente"
        Me.TexBCliente.Size = New System.Drawing.Size(300, 20)
        Me.TexBCliente.TabIndex = 406
        '
        'Button1
        '
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Location = New System.Drawing.Point(400, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 28)
        Me.Button1.TabIndex = 407
        Me.Button1.Text = "Calcular"
        '
        'Presupuestos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1400, 800)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Presupuestos"
        Me.Text = "Presupuestos"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents TexBCliente As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label19 As Label
    Friend WithEvents LblCTIRespon As Label
    Friend WithEvents LblMRespon As Label
    Friend WithEvents TBMResponsable As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents LblCTCResponsable As Label
    Friend WithEvents LblCTMatOfi As Label
    Friend WithEvents LblCTComplemento As Label
    Friend WithEvents LblCTIndirecto As Label
    Friend WithEvents LblCTSalarios As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents LblCostLibre3 As Label
    Friend WithEvents TextBoxMOlibre3 As TextBox
    Friend WithEvents LBLMOLibre3 As Label
    Friend WithEvents LblCostLibre2 As Label
    Friend WithEvents TextBoxMOlibre2 As TextBox
    Friend WithEvents LBLMOLibre2 As Label
    Friend WithEvents LblCostLibre1 As Label
    Friend WithEvents TextBoxMOlibre1 As TextBox
    Friend WithEvents LBLMOLibre1 As Label
    Friend WithEvents LblCostoImpresora As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents LblPapel As Label
    Friend WithEvents LblCostPapel As Label
    Friend WithEvents CheckBoxCostoPapel As CheckBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Lblcomlibre As Label
    Friend WithEvents TBClibre As TextBox
    Friend WithEvents LblLib As Label
    Friend WithEvents LblCUniformidad As Label
    Friend WithEvents CheckBoxUniformidad As CheckBox
    Friend WithEvents LblUnifo As Label
    Friend WithEvents LblPRL As Label
    Friend WithEvents LblCPRL As Label
    Friend WithEvents LblCVS As Label
    Friend WithEvents CheckBoxPRL As CheckBox
    Friend WithEvents CheckBoxVS As CheckBox
    Friend WithEvents LblVS As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents LblCIBajasAbsentismo As Label
    Friend WithEvents LblSegSocVac As Label
    Friend WithEvents LblSegSocial As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TBAbsentbaja As TextBox
    Friend WithEvents LblAbstBajas As Label
    Friend WithEvents LblAbsenstismoBajas As Label
    Friend WithEvents Lbl56HorasSemanales As Label
    Friend WithEvents Lbl56HS As Label
    Friend WithEvents LblVacaciones As Label
    Friend WithEvents CheckBox56horas As CheckBox
End Class
