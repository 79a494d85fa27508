Namespace My.Resources

    '''<summary>
    '''  一個強型別的資源類別,用來查閱當地語系化的字串等等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  傳回這個類別使用的快取的 ResourceManager 執行個體。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorreDor.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  覆寫目前執行緒的 CurrentUICulture 屬性,對象是所有
        '''  使用這個強型別資源類別的資源查閱。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property btn001() As String
            Get
                Return ResourceManager.GetString("btn001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn002() As String
            Get
                Return ResourceManager.GetString("btn002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn003() As String
            Get
                Return ResourceManager.GetString("btn003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn004() As String
            Get
                Return ResourceManager.GetString("btn004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn005() As String
            Get
                Return ResourceManager.GetString("btn005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn006() As String
            Get
                Return ResourceManager.GetString("btn006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn007() As String
            Get
                Return ResourceManager.GetString("btn007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn008() As String
            Get
                Return ResourceManager.GetString("btn008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn009() As String
            Get
                Return ResourceManager.GetString("btn009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn010() As String
            Get
                Return ResourceManager.GetString("btn010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn011() As String
            Get
                Return ResourceManager.GetString("btn011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn012() As String
            Get
                Return ResourceManager.GetString("btn012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn013() As String
            Get
                Return ResourceManager.GetString("btn013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn014() As String
            Get
                Return ResourceManager.GetString("btn014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn015() As String
            Get
                Return ResourceManager.GetString("btn015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn016() As String
            Get
                Return ResourceManager.GetString("btn016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn017() As String
            Get
                Return ResourceManager.GetString("btn017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn018() As String
            Get
                Return ResourceManager.GetString("btn018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn019() As String
            Get
                Return ResourceManager.GetString("btn019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn020() As String
            Get
                Return ResourceManager.GetString("btn020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn021() As String
            Get
                Return ResourceManager.GetString("btn021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn022() As String
            Get
                Return ResourceManager.GetString("btn022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn023() As String
            Get
                Return ResourceManager.GetString("btn023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn024() As String
            Get
                Return ResourceManager.GetString("btn024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn025() As String
            Get
                Return ResourceManager.GetString("btn025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn026() As String
            Get
                Return ResourceManager.GetString("btn026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn027() As String
            Get
                Return ResourceManager.GetString("btn027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn028() As String
            Get
                Return ResourceManager.GetString("btn028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn029() As String
            Get
                Return ResourceManager.GetString("btn029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn030() As String
            Get
                Return ResourceManager.GetString("btn030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn031() As String
            Get
                Return ResourceManager.GetString("btn031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn032() As String
            Get
                Return ResourceManager.GetString("btn032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn033() As String
            Get
                Return ResourceManager.GetString("btn033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn034() As String
            Get
                Return ResourceManager.GetString("btn034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn035() As String
            Get
                Return ResourceManager.GetString("btn035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn036() As String
            Get
                Return ResourceManager.GetString("btn036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn037() As String
            Get
                Return ResourceManager.GetString("btn037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn038() As String
            Get
                Return ResourceManager.GetString("btn038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn039() As String
            Get
                Return ResourceManager.GetString("btn039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn040() As String
            Get
                Return ResourceManager.GetString("btn040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn041() As String
            Get
                Return ResourceManager.GetString("btn041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn042() As String
            Get
                Return ResourceManager.GetString("btn042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn043() As String
            Get
                Return ResourceManager.GetString("btn043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn044() As String
            Get
                Return ResourceManager.GetString("btn044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn045() As String
            Get
                Return ResourceManager.GetString("btn045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn046() As String
            Get
                Return ResourceManager.GetString("btn046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn047() As String
            Get
                Return ResourceManager.GetString("btn047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn048() As String
            Get
                Return ResourceManager.GetString("btn048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn049() As String
            Get
                Return ResourceManager.GetString("btn049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn050() As String
            Get
                Return ResourceManager.GetString("btn050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn051() As String
            Get
                Return ResourceManager.GetString("btn051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn052() As String
            Get
                Return ResourceManager.GetString("btn052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn053() As String
            Get
                Return ResourceManager.GetString("btn053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn054() As String
            Get
                Return ResourceManager.GetString("btn054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn055() As String
            Get
                Return ResourceManager.GetString("btn055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn056() As String
            Get
                Return ResourceManager.GetString("btn056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn057() As String
            Get
                Return ResourceManager.GetString("btn057", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn058() As String
            Get
                Return ResourceManager.GetString("btn058", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn059() As String
            Get
                Return ResourceManager.GetString("btn059", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn060() As String
            Get
                Return ResourceManager.GetString("btn060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn061() As String
            Get
                Return ResourceManager.GetString("btn061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn062() As String
            Get
                Return ResourceManager.GetString("btn062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn063() As String
            Get
                Return ResourceManager.GetString("btn063", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn064() As String
            Get
                Return ResourceManager.GetString("btn064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn065() As String
            Get
                Return ResourceManager.GetString("btn065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn066() As String
            Get
                Return ResourceManager.GetString("btn066", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn067() As String
            Get
                Return ResourceManager.GetString("btn067", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn068() As String
            Get
                Return ResourceManager.GetString("btn068", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn069() As String
            Get
                Return ResourceManager.GetString("btn069", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn070() As String
            Get
                Return ResourceManager.GetString("btn070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn071() As String
            Get
                Return ResourceManager.GetString("btn071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn072() As String
            Get
                Return ResourceManager.GetString("btn072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn073() As String
            Get
                Return ResourceManager.GetString("btn073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn074() As String
            Get
                Return ResourceManager.GetString("btn074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn075() As String
            Get
                Return ResourceManager.GetString("btn075", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn076() As String
            Get
                Return ResourceManager.GetString("btn076", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn077() As String
            Get
                Return ResourceManager.GetString("btn077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn078() As String
            Get
                Return ResourceManager.GetString("btn078", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn079() As String
            Get
                Return ResourceManager.GetString("btn079", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn080() As String
            Get
                Return ResourceManager.GetString("btn080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn081() As String
            Get
                Return ResourceManager.GetString("btn081", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn082() As String
            Get
                Return ResourceManager.GetString("btn082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn083() As String
            Get
                Return ResourceManager.GetString("btn083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn084() As String
            Get
                Return ResourceManager.GetString("btn084", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn085() As String
            Get
                Return ResourceManager.GetString("btn085", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn086() As String
            Get
                Return ResourceManager.GetString("btn086", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn087() As String
            Get
                Return ResourceManager.GetString("btn087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn088() As String
            Get
                Return ResourceManager.GetString("btn088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn089() As String
            Get
                Return ResourceManager.GetString("btn089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn090() As String
            Get
                Return ResourceManager.GetString("btn090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn091() As String
            Get
                Return ResourceManager.GetString("btn091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn092() As String
            Get
                Return ResourceManager.GetString("btn092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn093() As String
            Get
                Return ResourceManager.GetString("btn093", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn094() As String
            Get
                Return ResourceManager.GetString("btn094", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn095() As String
            Get
                Return ResourceManager.GetString("btn095", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn096() As String
            Get
                Return ResourceManager.GetString("btn096", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn097() As String
            Get
                Return ResourceManager.GetString("btn097", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn098() As String
            Get
                Return ResourceManager.GetString("btn098", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn099() As String
            Get
                Return ResourceManager.GetString("btn099", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn100() As String
            Get
                Return ResourceManager.GetString("btn100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn101() As String
            Get
                Return ResourceManager.GetString("btn101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn102() As String
            Get
                Return ResourceManager.GetString("btn102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn103() As String
            Get
                Return ResourceManager.GetString("btn103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn104() As String
            Get
                Return ResourceManager.GetString("btn104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn105() As String
            Get
                Return ResourceManager.GetString("btn105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn106() As String
            Get
                Return ResourceManager.GetString("btn106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn107() As String
            Get
                Return ResourceManager.GetString("btn107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn108() As String
            Get
                Return ResourceManager.GetString("btn108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn109() As String
            Get
                Return ResourceManager.GetString("btn109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn110() As String
            Get
                Return ResourceManager.GetString("btn110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn111() As String
            Get
                Return ResourceManager.GetString("btn111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn112() As String
            Get
                Return ResourceManager.GetString("btn112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn113() As String
            Get
                Return ResourceManager.GetString("btn113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn114() As String
            Get
                Return ResourceManager.GetString("btn114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn115() As String
            Get
                Return ResourceManager.GetString("btn115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn116() As String
            Get
                Return ResourceManager.GetString("btn116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn117() As String
            Get
                Return ResourceManager.GetString("btn117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn118() As String
            Get
                Return ResourceManager.GetString("btn118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn119() As String
            Get
                Return ResourceManager.GetString("btn119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn120() As String
            Get
                Return ResourceManager.GetString("btn120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn121() As String
            Get
                Return ResourceManager.GetString("btn121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn122() As String
            Get
                Return ResourceManager.GetString("btn122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn123() As String
            Get
                Return ResourceManager.GetString("btn123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn124() As String
            Get
                Return ResourceManager.GetString("btn124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn125() As String
            Get
                Return ResourceManager.GetString("btn125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn126() As String
            Get
                Return ResourceManager.GetString("btn126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property btn127() As String
            Get
                Return ResourceManager.GetString("btn127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_000() As String
            Get
                Return ResourceManager.GetString("chart_000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_001() As String
            Get
                Return ResourceManager.GetString("chart_001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_002() As String
            Get
                Return ResourceManager.GetString("chart_002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_003() As String
            Get
                Return ResourceManager.GetString("chart_003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_004() As String
            Get
                Return ResourceManager.GetString("chart_004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_005() As String
            Get
                Return ResourceManager.GetString("chart_005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label1() As String
            Get
                Return ResourceManager.GetString("chart_label1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label10() As String
            Get
                Return ResourceManager.GetString("chart_label10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label101() As String
            Get
                Return ResourceManager.GetString("chart_label101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label102() As String
            Get
                Return ResourceManager.GetString("chart_label102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label103() As String
            Get
                Return ResourceManager.GetString("chart_label103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label104() As String
            Get
                Return ResourceManager.GetString("chart_label104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label105() As String
            Get
                Return ResourceManager.GetString("chart_label105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label106() As String
            Get
                Return ResourceManager.GetString("chart_label106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label107() As String
            Get
                Return ResourceManager.GetString("chart_label107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label108() As String
            Get
                Return ResourceManager.GetString("chart_label108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label109() As String
            Get
                Return ResourceManager.GetString("chart_label109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label11() As String
            Get
                Return ResourceManager.GetString("chart_label11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label110() As String
            Get
                Return ResourceManager.GetString("chart_label110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label111() As String
            Get
                Return ResourceManager.GetString("chart_label111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label112() As String
            Get
                Return ResourceManager.GetString("chart_label112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label113() As String
            Get
                Return ResourceManager.GetString("chart_label113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label114() As String
            Get
                Return ResourceManager.GetString("chart_label114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label115() As String
            Get
                Return ResourceManager.GetString("chart_label115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label116() As String
            Get
                Return ResourceManager.GetString("chart_label116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label117() As String
            Get
                Return ResourceManager.GetString("chart_label117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label12() As String
            Get
                Return ResourceManager.GetString("chart_label12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label13() As String
            Get
                Return ResourceManager.GetString("chart_label13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label14() As String
            Get
                Return ResourceManager.GetString("chart_label14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label15() As String
            Get
                Return ResourceManager.GetString("chart_label15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label16() As String
            Get
                Return ResourceManager.GetString("chart_label16", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label17() As String
            Get
                Return ResourceManager.GetString("chart_label17", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label18() As String
            Get
                Return ResourceManager.GetString("chart_label18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label19() As String
            Get
                Return ResourceManager.GetString("chart_label19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label2() As String
            Get
                Return ResourceManager.GetString("chart_label2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label20() As String
            Get
                Return ResourceManager.GetString("chart_label20", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label21() As String
            Get
                Return ResourceManager.GetString("chart_label21", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label22() As String
            Get
                Return ResourceManager.GetString("chart_label22", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label23() As String
            Get
                Return ResourceManager.GetString("chart_label23", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label24() As String
            Get
                Return ResourceManager.GetString("chart_label24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label25() As String
            Get
                Return ResourceManager.GetString("chart_label25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label26() As String
            Get
                Return ResourceManager.GetString("chart_label26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label27() As String
            Get
                Return ResourceManager.GetString("chart_label27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label28() As String
            Get
                Return ResourceManager.GetString("chart_label28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label29() As String
            Get
                Return ResourceManager.GetString("chart_label29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label3() As String
            Get
                Return ResourceManager.GetString("chart_label3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label4() As String
            Get
                Return ResourceManager.GetString("chart_label4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label5() As String
            Get
                Return ResourceManager.GetString("chart_label5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label6() As String
            Get
                Return ResourceManager.GetString("chart_label6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label7() As String
            Get
                Return ResourceManager.GetString("chart_label7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label8() As String
            Get
                Return ResourceManager.GetString("chart_label8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label9() As String
            Get
                Return ResourceManager.GetString("chart_label9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_label92() As String
            Get
                Return ResourceManager.GetString("chart_label92", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_msgbox1() As String
            Get
                Return ResourceManager.GetString("chart_msgbox1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property chart_msgbox2() As String
            Get
                Return ResourceManager.GetString("chart_msgbox2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chart_msgbox3() As String
            Get
                Return ResourceManager.GetString("Chart_msgbox3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommBox000() As String
            Get
                Return ResourceManager.GetString("CommBox000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt000() As String
            Get
                Return ResourceManager.GetString("CommTxt000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt001() As String
            Get
                Return ResourceManager.GetString("CommTxt001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt002() As String
            Get
                Return ResourceManager.GetString("CommTxt002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt003() As String
            Get
                Return ResourceManager.GetString("CommTxt003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt004() As String
            Get
                Return ResourceManager.GetString("CommTxt004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt005() As String
            Get
                Return ResourceManager.GetString("CommTxt005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt006() As String
            Get
                Return ResourceManager.GetString("CommTxt006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt007() As String
            Get
                Return ResourceManager.GetString("CommTxt007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt008() As String
            Get
                Return ResourceManager.GetString("CommTxt008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt009() As String
            Get
                Return ResourceManager.GetString("CommTxt009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CommTxt010() As String
            Get
                Return ResourceManager.GetString("CommTxt010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl000() As String
            Get
                Return ResourceManager.GetString("CtrlLbl000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl001() As String
            Get
                Return ResourceManager.GetString("CtrlLbl001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl002() As String
            Get
                Return ResourceManager.GetString("CtrlLbl002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl003() As String
            Get
                Return ResourceManager.GetString("CtrlLbl003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl004() As String
            Get
                Return ResourceManager.GetString("CtrlLbl004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl005() As String
            Get
                Return ResourceManager.GetString("CtrlLbl005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl006() As String
            Get
                Return ResourceManager.GetString("CtrlLbl006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl007() As String
            Get
                Return ResourceManager.GetString("CtrlLbl007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl008() As String
            Get
                Return ResourceManager.GetString("CtrlLbl008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CtrlLbl009() As String
            Get
                Return ResourceManager.GetString("CtrlLbl009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errlamp0() As String
            Get
                Return ResourceManager.GetString("errlamp0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errlamp1() As String
            Get
                Return ResourceManager.GetString("errlamp1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errlamp2() As String
            Get
                Return ResourceManager.GetString("errlamp2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errlamp3() As String
            Get
                Return ResourceManager.GetString("errlamp3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errtext0() As String
            Get
                Return ResourceManager.GetString("errtext0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errtext1() As String
            Get
                Return ResourceManager.GetString("errtext1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errtext2() As String
            Get
                Return ResourceManager.GetString("errtext2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg000() As String
            Get
                Return ResourceManager.GetString("msg000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg002() As String
            Get
                Return ResourceManager.GetString("msg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg003() As String
            Get
                Return ResourceManager.GetString("msg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg004() As String
            Get
                Return ResourceManager.GetString("msg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg005() As String
            Get
                Return ResourceManager.GetString("msg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg006() As String
            Get
                Return ResourceManager.GetString("msg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg007() As String
            Get
                Return ResourceManager.GetString("msg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg008() As String
            Get
                Return ResourceManager.GetString("msg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg009() As String
            Get
                Return ResourceManager.GetString("msg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg010() As String
            Get
                Return ResourceManager.GetString("msg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg011() As String
            Get
                Return ResourceManager.GetString("msg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg012() As String
            Get
                Return ResourceManager.GetString("msg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg013() As String
            Get
                Return ResourceManager.GetString("msg013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg014() As String
            Get
                Return ResourceManager.GetString("msg014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg015() As String
            Get
                Return ResourceManager.GetString("msg015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg016() As String
            Get
                Return ResourceManager.GetString("msg016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg017() As String
            Get
                Return ResourceManager.GetString("msg017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg018() As String
            Get
                Return ResourceManager.GetString("msg018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg019() As String
            Get
                Return ResourceManager.GetString("msg019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg020() As String
            Get
                Return ResourceManager.GetString("msg020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg021() As String
            Get
                Return ResourceManager.GetString("msg021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg022() As String
            Get
                Return ResourceManager.GetString("msg022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg023() As String
            Get
                Return ResourceManager.GetString("msg023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg024() As String
            Get
                Return ResourceManager.GetString("msg024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg025() As String
            Get
                Return ResourceManager.GetString("msg025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg026() As String
            Get
                Return ResourceManager.GetString("msg026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg027() As String
            Get
                Return ResourceManager.GetString("msg027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg028() As String
            Get
                Return ResourceManager.GetString("msg028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg029() As String
            Get
                Return ResourceManager.GetString("msg029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg030() As String
            Get
                Return ResourceManager.GetString("msg030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg031() As String
            Get
                Return ResourceManager.GetString("msg031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg032() As String
            Get
                Return ResourceManager.GetString("msg032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg033() As String
            Get
                Return ResourceManager.GetString("msg033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg034() As String
            Get
                Return ResourceManager.GetString("msg034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg035() As String
            Get
                Return ResourceManager.GetString("msg035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg036() As String
            Get
                Return ResourceManager.GetString("msg036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg037() As String
            Get
                Return ResourceManager.GetString("msg037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg038() As String
            Get
                Return ResourceManager.GetString("msg038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg039() As String
            Get
                Return ResourceManager.GetString("msg039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg040() As String
            Get
                Return ResourceManager.GetString("msg040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg041() As String
            Get
                Return ResourceManager.GetString("msg041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg042() As String
            Get
                Return ResourceManager.GetString("msg042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg043() As String
            Get
                Return ResourceManager.GetString("msg043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg044() As String
            Get
                Return ResourceManager.GetString("msg044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg045() As String
            Get
                Return ResourceManager.GetString("msg045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg046() As String
            Get
                Return ResourceManager.GetString("msg046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg047() As String
            Get
                Return ResourceManager.GetString("msg047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg048() As String
            Get
                Return ResourceManager.GetString("msg048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg049() As String
            Get
                Return ResourceManager.GetString("msg049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg050() As String
            Get
                Return ResourceManager.GetString("msg050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg051() As String
            Get
                Return ResourceManager.GetString("msg051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg052() As String
            Get
                Return ResourceManager.GetString("msg052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg053() As String
            Get
                Return ResourceManager.GetString("msg053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg054() As String
            Get
                Return ResourceManager.GetString("msg054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg055() As String
            Get
                Return ResourceManager.GetString("msg055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg056() As String
            Get
                Return ResourceManager.GetString("msg056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg057() As String
            Get
                Return ResourceManager.GetString("msg057", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg058() As String
            Get
                Return ResourceManager.GetString("msg058", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg059() As String
            Get
                Return ResourceManager.GetString("msg059", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg060() As String
            Get
                Return ResourceManager.GetString("msg060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg061() As String
            Get
                Return ResourceManager.GetString("msg061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg062() As String
            Get
                Return ResourceManager.GetString("msg062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg063() As String
            Get
                Return ResourceManager.GetString("msg063", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg064() As String
            Get
                Return ResourceManager.GetString("msg064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg065() As String
            Get
                Return ResourceManager.GetString("msg065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg066() As String
            Get
                Return ResourceManager.GetString("msg066", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg067() As String
            Get
                Return ResourceManager.GetString("msg067", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg068() As String
            Get
                Return ResourceManager.GetString("msg068", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg069() As String
            Get
                Return ResourceManager.GetString("msg069", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg070() As String
            Get
                Return ResourceManager.GetString("msg070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg071() As String
            Get
                Return ResourceManager.GetString("msg071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg072() As String
            Get
                Return ResourceManager.GetString("msg072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg073() As String
            Get
                Return ResourceManager.GetString("msg073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg074() As String
            Get
                Return ResourceManager.GetString("msg074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg075() As String
            Get
                Return ResourceManager.GetString("msg075", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg076_chart() As String
            Get
                Return ResourceManager.GetString("msg076_chart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg076_chart1() As String
            Get
                Return ResourceManager.GetString("msg076_chart1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg077_chart() As String
            Get
                Return ResourceManager.GetString("msg077_chart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg078() As String
            Get
                Return ResourceManager.GetString("msg078", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg079() As String
            Get
                Return ResourceManager.GetString("msg079", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg080() As String
            Get
                Return ResourceManager.GetString("msg080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg081() As String
            Get
                Return ResourceManager.GetString("msg081", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg082() As String
            Get
                Return ResourceManager.GetString("msg082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg083() As String
            Get
                Return ResourceManager.GetString("msg083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg084() As String
            Get
                Return ResourceManager.GetString("msg084", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg085() As String
            Get
                Return ResourceManager.GetString("msg085", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg086() As String
            Get
                Return ResourceManager.GetString("msg086", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg087() As String
            Get
                Return ResourceManager.GetString("msg087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg088() As String
            Get
                Return ResourceManager.GetString("msg088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg089() As String
            Get
                Return ResourceManager.GetString("msg089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg090() As String
            Get
                Return ResourceManager.GetString("msg090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg091() As String
            Get
                Return ResourceManager.GetString("msg091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msg092() As String
            Get
                Return ResourceManager.GetString("msg092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox000() As String
            Get
                Return ResourceManager.GetString("msgbox000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox001() As String
            Get
                Return ResourceManager.GetString("msgbox001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox002() As String
            Get
                Return ResourceManager.GetString("msgbox002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox003() As String
            Get
                Return ResourceManager.GetString("msgbox003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox004() As String
            Get
                Return ResourceManager.GetString("msgbox004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox005() As String
            Get
                Return ResourceManager.GetString("msgbox005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox006() As String
            Get
                Return ResourceManager.GetString("msgbox006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox007() As String
            Get
                Return ResourceManager.GetString("msgbox007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox008() As String
            Get
                Return ResourceManager.GetString("msgbox008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox009() As String
            Get
                Return ResourceManager.GetString("msgbox009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox010() As String
            Get
                Return ResourceManager.GetString("msgbox010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox011() As String
            Get
                Return ResourceManager.GetString("msgbox011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox012() As String
            Get
                Return ResourceManager.GetString("msgbox012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox013() As String
            Get
                Return ResourceManager.GetString("msgbox013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox014() As String
            Get
                Return ResourceManager.GetString("msgbox014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox015() As String
            Get
                Return ResourceManager.GetString("msgbox015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox016() As String
            Get
                Return ResourceManager.GetString("msgbox016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox017() As String
            Get
                Return ResourceManager.GetString("msgbox017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox018() As String
            Get
                Return ResourceManager.GetString("msgbox018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox019() As String
            Get
                Return ResourceManager.GetString("msgbox019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox020() As String
            Get
                Return ResourceManager.GetString("msgbox020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox021() As String
            Get
                Return ResourceManager.GetString("msgbox021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox022() As String
            Get
                Return ResourceManager.GetString("msgbox022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox023() As String
            Get
                Return ResourceManager.GetString("msgbox023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox024() As String
            Get
                Return ResourceManager.GetString("msgbox024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox025() As String
            Get
                Return ResourceManager.GetString("msgbox025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox026() As String
            Get
                Return ResourceManager.GetString("msgbox026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox027() As String
            Get
                Return ResourceManager.GetString("msgbox027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox028() As String
            Get
                Return ResourceManager.GetString("msgbox028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox029() As String
            Get
                Return ResourceManager.GetString("msgbox029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox030() As String
            Get
                Return ResourceManager.GetString("msgbox030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox031() As String
            Get
                Return ResourceManager.GetString("msgbox031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox032() As String
            Get
                Return ResourceManager.GetString("msgbox032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox033() As String
            Get
                Return ResourceManager.GetString("msgbox033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox034() As String
            Get
                Return ResourceManager.GetString("msgbox034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox035() As String
            Get
                Return ResourceManager.GetString("msgbox035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox036() As String
            Get
                Return ResourceManager.GetString("msgbox036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox037() As String
            Get
                Return ResourceManager.GetString("msgbox037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox038() As String
            Get
                Return ResourceManager.GetString("msgbox038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox039() As String
            Get
                Return ResourceManager.GetString("msgbox039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox040() As String
            Get
                Return ResourceManager.GetString("msgbox040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox041() As String
            Get
                Return ResourceManager.GetString("msgbox041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox046() As String
            Get
                Return ResourceManager.GetString("msgbox046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox047() As String
            Get
                Return ResourceManager.GetString("msgbox047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox048() As String
            Get
                Return ResourceManager.GetString("msgbox048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox049() As String
            Get
                Return ResourceManager.GetString("msgbox049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox050() As String
            Get
                Return ResourceManager.GetString("msgbox050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox051() As String
            Get
                Return ResourceManager.GetString("msgbox051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox052() As String
            Get
                Return ResourceManager.GetString("msgbox052", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox053() As String
            Get
                Return ResourceManager.GetString("msgbox053", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox054() As String
            Get
                Return ResourceManager.GetString("msgbox054", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox055() As String
            Get
                Return ResourceManager.GetString("msgbox055", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox056() As String
            Get
                Return ResourceManager.GetString("msgbox056", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox057() As String
            Get
                Return ResourceManager.GetString("msgbox057", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox058() As String
            Get
                Return ResourceManager.GetString("msgbox058", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox059() As String
            Get
                Return ResourceManager.GetString("msgbox059", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox060() As String
            Get
                Return ResourceManager.GetString("msgbox060", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox061() As String
            Get
                Return ResourceManager.GetString("msgbox061", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox062() As String
            Get
                Return ResourceManager.GetString("msgbox062", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox063() As String
            Get
                Return ResourceManager.GetString("msgbox063", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox064() As String
            Get
                Return ResourceManager.GetString("msgbox064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox065() As String
            Get
                Return ResourceManager.GetString("msgbox065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox066() As String
            Get
                Return ResourceManager.GetString("msgbox066", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox067() As String
            Get
                Return ResourceManager.GetString("msgbox067", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox068() As String
            Get
                Return ResourceManager.GetString("msgbox068", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox069() As String
            Get
                Return ResourceManager.GetString("msgbox069", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox070() As String
            Get
                Return ResourceManager.GetString("msgbox070", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox071() As String
            Get
                Return ResourceManager.GetString("msgbox071", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox072() As String
            Get
                Return ResourceManager.GetString("msgbox072", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox073() As String
            Get
                Return ResourceManager.GetString("msgbox073", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox074() As String
            Get
                Return ResourceManager.GetString("msgbox074", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox075() As String
            Get
                Return ResourceManager.GetString("msgbox075", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox076() As String
            Get
                Return ResourceManager.GetString("msgbox076", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox077() As String
            Get
                Return ResourceManager.GetString("msgbox077", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox078() As String
            Get
                Return ResourceManager.GetString("msgbox078", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox079() As String
            Get
                Return ResourceManager.GetString("msgbox079", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox080() As String
            Get
                Return ResourceManager.GetString("msgbox080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox081() As String
            Get
                Return ResourceManager.GetString("msgbox081", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox082() As String
            Get
                Return ResourceManager.GetString("msgbox082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox083() As String
            Get
                Return ResourceManager.GetString("msgbox083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox084() As String
            Get
                Return ResourceManager.GetString("msgbox084", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox085() As String
            Get
                Return ResourceManager.GetString("msgbox085", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox086() As String
            Get
                Return ResourceManager.GetString("msgbox086", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox087() As String
            Get
                Return ResourceManager.GetString("msgbox087", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox088() As String
            Get
                Return ResourceManager.GetString("msgbox088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox089() As String
            Get
                Return ResourceManager.GetString("msgbox089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox090() As String
            Get
                Return ResourceManager.GetString("msgbox090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox091() As String
            Get
                Return ResourceManager.GetString("msgbox091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox092() As String
            Get
                Return ResourceManager.GetString("msgbox092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox093() As String
            Get
                Return ResourceManager.GetString("msgbox093", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox094() As String
            Get
                Return ResourceManager.GetString("msgbox094", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox095() As String
            Get
                Return ResourceManager.GetString("msgbox095", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox096() As String
            Get
                Return ResourceManager.GetString("msgbox096", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox097() As String
            Get
                Return ResourceManager.GetString("msgbox097", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox098() As String
            Get
                Return ResourceManager.GetString("msgbox098", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox099() As String
            Get
                Return ResourceManager.GetString("msgbox099", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox100() As String
            Get
                Return ResourceManager.GetString("msgbox100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox101() As String
            Get
                Return ResourceManager.GetString("msgbox101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox102() As String
            Get
                Return ResourceManager.GetString("msgbox102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox103() As String
            Get
                Return ResourceManager.GetString("msgbox103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox104() As String
            Get
                Return ResourceManager.GetString("msgbox104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox105() As String
            Get
                Return ResourceManager.GetString("msgbox105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox106() As String
            Get
                Return ResourceManager.GetString("msgbox106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox107() As String
            Get
                Return ResourceManager.GetString("msgbox107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox108() As String
            Get
                Return ResourceManager.GetString("msgbox108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox109() As String
            Get
                Return ResourceManager.GetString("msgbox109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox110() As String
            Get
                Return ResourceManager.GetString("msgbox110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox111() As String
            Get
                Return ResourceManager.GetString("msgbox111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox112() As String
            Get
                Return ResourceManager.GetString("msgbox112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox113() As String
            Get
                Return ResourceManager.GetString("msgbox113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox114() As String
            Get
                Return ResourceManager.GetString("msgbox114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox115() As String
            Get
                Return ResourceManager.GetString("msgbox115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox116() As String
            Get
                Return ResourceManager.GetString("msgbox116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox117() As String
            Get
                Return ResourceManager.GetString("msgbox117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox118() As String
            Get
                Return ResourceManager.GetString("msgbox118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgbox119() As String
            Get
                Return ResourceManager.GetString("msgbox119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani001() As String
            Get
                Return ResourceManager.GetString("msgtani001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani002() As String
            Get
                Return ResourceManager.GetString("msgtani002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani004() As String
            Get
                Return ResourceManager.GetString("msgtani004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani005() As String
            Get
                Return ResourceManager.GetString("msgtani005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani006() As String
            Get
                Return ResourceManager.GetString("msgtani006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani007() As String
            Get
                Return ResourceManager.GetString("msgtani007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani008() As String
            Get
                Return ResourceManager.GetString("msgtani008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani009() As String
            Get
                Return ResourceManager.GetString("msgtani009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani010() As String
            Get
                Return ResourceManager.GetString("msgtani010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani011() As String
            Get
                Return ResourceManager.GetString("msgtani011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani012() As String
            Get
                Return ResourceManager.GetString("msgtani012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property msgtani013() As String
            Get
                Return ResourceManager.GetString("msgtani013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PT_0() As String
            Get
                Return ResourceManager.GetString("PT_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PT_1() As String
            Get
                Return ResourceManager.GetString("PT_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PT_2() As String
            Get
                Return ResourceManager.GetString("PT_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg001() As String
            Get
                Return ResourceManager.GetString("Selmsg001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg002() As String
            Get
                Return ResourceManager.GetString("Selmsg002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg003() As String
            Get
                Return ResourceManager.GetString("Selmsg003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg004() As String
            Get
                Return ResourceManager.GetString("Selmsg004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg005() As String
            Get
                Return ResourceManager.GetString("Selmsg005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg006() As String
            Get
                Return ResourceManager.GetString("Selmsg006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg007() As String
            Get
                Return ResourceManager.GetString("Selmsg007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg008() As String
            Get
                Return ResourceManager.GetString("Selmsg008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg009() As String
            Get
                Return ResourceManager.GetString("Selmsg009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg010() As String
            Get
                Return ResourceManager.GetString("Selmsg010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg011() As String
            Get
                Return ResourceManager.GetString("Selmsg011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg012() As String
            Get
                Return ResourceManager.GetString("Selmsg012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg013() As String
            Get
                Return ResourceManager.GetString("Selmsg013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg014() As String
            Get
                Return ResourceManager.GetString("Selmsg014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg015() As String
            Get
                Return ResourceManager.GetString("Selmsg015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg016() As String
            Get
                Return ResourceManager.GetString("Selmsg016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg017() As String
            Get
                Return ResourceManager.GetString("Selmsg017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg018() As String
            Get
                Return ResourceManager.GetString("Selmsg018", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg019() As String
            Get
                Return ResourceManager.GetString("Selmsg019", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg020() As String
            Get
                Return ResourceManager.GetString("Selmsg020", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg021() As String
            Get
                Return ResourceManager.GetString("Selmsg021", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg022() As String
            Get
                Return ResourceManager.GetString("Selmsg022", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg023() As String
            Get
                Return ResourceManager.GetString("Selmsg023", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg024() As String
            Get
                Return ResourceManager.GetString("Selmsg024", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg025() As String
            Get
                Return ResourceManager.GetString("Selmsg025", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg026() As String
            Get
                Return ResourceManager.GetString("Selmsg026", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg027() As String
            Get
                Return ResourceManager.GetString("Selmsg027", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg028() As String
            Get
                Return ResourceManager.GetString("Selmsg028", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg029() As String
            Get
                Return ResourceManager.GetString("Selmsg029", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg030() As String
            Get
                Return ResourceManager.GetString("Selmsg030", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg031() As String
            Get
                Return ResourceManager.GetString("Selmsg031", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg032() As String
            Get
                Return ResourceManager.GetString("Selmsg032", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg033() As String
            Get
                Return ResourceManager.GetString("Selmsg033", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg034() As String
            Get
                Return ResourceManager.GetString("Selmsg034", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg035() As String
            Get
                Return ResourceManager.GetString("Selmsg035", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg036() As String
            Get
                Return ResourceManager.GetString("Selmsg036", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg037() As String
            Get
                Return ResourceManager.GetString("Selmsg037", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg038() As String
            Get
                Return ResourceManager.GetString("Selmsg038", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg039() As String
            Get
                Return ResourceManager.GetString("Selmsg039", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg040() As String
            Get
                Return ResourceManager.GetString("Selmsg040", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg041() As String
            Get
                Return ResourceManager.GetString("Selmsg041", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg042() As String
            Get
                Return ResourceManager.GetString("Selmsg042", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg043() As String
            Get
                Return ResourceManager.GetString("Selmsg043", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg044() As String
            Get
                Return ResourceManager.GetString("Selmsg044", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg045() As String
            Get
                Return ResourceManager.GetString("Selmsg045", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg046() As String
            Get
                Return ResourceManager.GetString("Selmsg046", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg047() As String
            Get
                Return ResourceManager.GetString("Selmsg047", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg048() As String
            Get
                Return ResourceManager.GetString("Selmsg048", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg049() As String
            Get
                Return ResourceManager.GetString("Selmsg049", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg050() As String
            Get
                Return ResourceManager.GetString("Selmsg050", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg051() As String
            Get
                Return ResourceManager.GetString("Selmsg051", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg064() As String
            Get
                Return ResourceManager.GetString("Selmsg064", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg065() As String
            Get
                Return ResourceManager.GetString("Selmsg065", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg080() As String
            Get
                Return ResourceManager.GetString("Selmsg080", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg081() As String
            Get
                Return ResourceManager.GetString("Selmsg081", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg082() As String
            Get
                Return ResourceManager.GetString("Selmsg082", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg083() As String
            Get
                Return ResourceManager.GetString("Selmsg083", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg088() As String
            Get
                Return ResourceManager.GetString("Selmsg088", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg089() As String
            Get
                Return ResourceManager.GetString("Selmsg089", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg090() As String
            Get
                Return ResourceManager.GetString("Selmsg090", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg091() As String
            Get
                Return ResourceManager.GetString("Selmsg091", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg092() As String
            Get
                Return ResourceManager.GetString("Selmsg092", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg093() As String
            Get
                Return ResourceManager.GetString("Selmsg093", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg094() As String
            Get
                Return ResourceManager.GetString("Selmsg094", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg095() As String
            Get
                Return ResourceManager.GetString("Selmsg095", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg096() As String
            Get
                Return ResourceManager.GetString("Selmsg096", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg097() As String
            Get
                Return ResourceManager.GetString("Selmsg097", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg098() As String
            Get
                Return ResourceManager.GetString("Selmsg098", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg099() As String
            Get
                Return ResourceManager.GetString("Selmsg099", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg100() As String
            Get
                Return ResourceManager.GetString("Selmsg100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg101() As String
            Get
                Return ResourceManager.GetString("Selmsg101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg102() As String
            Get
                Return ResourceManager.GetString("Selmsg102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg103() As String
            Get
                Return ResourceManager.GetString("Selmsg103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg104() As String
            Get
                Return ResourceManager.GetString("Selmsg104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg105() As String
            Get
                Return ResourceManager.GetString("Selmsg105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg106() As String
            Get
                Return ResourceManager.GetString("Selmsg106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg107() As String
            Get
                Return ResourceManager.GetString("Selmsg107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg108() As String
            Get
                Return ResourceManager.GetString("Selmsg108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg109() As String
            Get
                Return ResourceManager.GetString("Selmsg109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg110() As String
            Get
                Return ResourceManager.GetString("Selmsg110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg111() As String
            Get
                Return ResourceManager.GetString("Selmsg111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg112() As String
            Get
                Return ResourceManager.GetString("Selmsg112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg113() As String
            Get
                Return ResourceManager.GetString("Selmsg113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg114() As String
            Get
                Return ResourceManager.GetString("Selmsg114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg115() As String
            Get
                Return ResourceManager.GetString("Selmsg115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg116() As String
            Get
                Return ResourceManager.GetString("Selmsg116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg117() As String
            Get
                Return ResourceManager.GetString("Selmsg117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg118() As String
            Get
                Return ResourceManager.GetString("Selmsg118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg119() As String
            Get
                Return ResourceManager.GetString("Selmsg119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg120() As String
            Get
                Return ResourceManager.GetString("Selmsg120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg121() As String
            Get
                Return ResourceManager.GetString("Selmsg121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg122() As String
            Get
                Return ResourceManager.GetString("Selmsg122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg123() As String
            Get
                Return ResourceManager.GetString("Selmsg123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg124() As String
            Get
                Return ResourceManager.GetString("Selmsg124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg125() As String
            Get
                Return ResourceManager.GetString("Selmsg125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg126() As String
            Get
                Return ResourceManager.GetString("Selmsg126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg127() As String
            Get
                Return ResourceManager.GetString("Selmsg127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg128() As String
            Get
                Return ResourceManager.GetString("Selmsg128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg129() As String
            Get
                Return ResourceManager.GetString("Selmsg129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg130() As String
            Get
                Return ResourceManager.GetString("Selmsg130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg131() As String
            Get
                Return ResourceManager.GetString("Selmsg131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg132() As String
            Get
                Return ResourceManager.GetString("Selmsg132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg133() As String
            Get
                Return ResourceManager.GetString("Selmsg133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg134() As String
            Get
                Return ResourceManager.GetString("Selmsg134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg135() As String
            Get
                Return ResourceManager.GetString("Selmsg135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg136() As String
            Get
                Return ResourceManager.GetString("Selmsg136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg137() As String
            Get
                Return ResourceManager.GetString("Selmsg137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg138() As String
            Get
                Return ResourceManager.GetString("Selmsg138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg139() As String
            Get
                Return ResourceManager.GetString("Selmsg139", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg140() As String
            Get
                Return ResourceManager.GetString("Selmsg140", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg141() As String
            Get
                Return ResourceManager.GetString("Selmsg141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg142() As String
            Get
                Return ResourceManager.GetString("Selmsg142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg143() As String
            Get
                Return ResourceManager.GetString("Selmsg143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg144() As String
            Get
                Return ResourceManager.GetString("Selmsg144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg145() As String
            Get
                Return ResourceManager.GetString("Selmsg145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg146() As String
            Get
                Return ResourceManager.GetString("Selmsg146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg147() As String
            Get
                Return ResourceManager.GetString("Selmsg147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg148() As String
            Get
                Return ResourceManager.GetString("Selmsg148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg149() As String
            Get
                Return ResourceManager.GetString("Selmsg149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg150() As String
            Get
                Return ResourceManager.GetString("Selmsg150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg151() As String
            Get
                Return ResourceManager.GetString("Selmsg151", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg152() As String
            Get
                Return ResourceManager.GetString("Selmsg152", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg153() As String
            Get
                Return ResourceManager.GetString("Selmsg153", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg154() As String
            Get
                Return ResourceManager.GetString("Selmsg154", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg155() As String
            Get
                Return ResourceManager.GetString("Selmsg155", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg156() As String
            Get
                Return ResourceManager.GetString("Selmsg156", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg157() As String
            Get
                Return ResourceManager.GetString("Selmsg157", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg158() As String
            Get
                Return ResourceManager.GetString("Selmsg158", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg159() As String
            Get
                Return ResourceManager.GetString("Selmsg159", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg160() As String
            Get
                Return ResourceManager.GetString("Selmsg160", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg161() As String
            Get
                Return ResourceManager.GetString("Selmsg161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg162() As String
            Get
                Return ResourceManager.GetString("Selmsg162", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg163() As String
            Get
                Return ResourceManager.GetString("Selmsg163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg164() As String
            Get
                Return ResourceManager.GetString("Selmsg164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg165() As String
            Get
                Return ResourceManager.GetString("Selmsg165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg166() As String
            Get
                Return ResourceManager.GetString("Selmsg166", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg167() As String
            Get
                Return ResourceManager.GetString("Selmsg167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg168() As String
            Get
                Return ResourceManager.GetString("Selmsg168", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg169() As String
            Get
                Return ResourceManager.GetString("Selmsg169", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg170() As String
            Get
                Return ResourceManager.GetString("Selmsg170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg171() As String
            Get
                Return ResourceManager.GetString("Selmsg171", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg172() As String
            Get
                Return ResourceManager.GetString("Selmsg172", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg173() As String
            Get
                Return ResourceManager.GetString("Selmsg173", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg174() As String
            Get
                Return ResourceManager.GetString("Selmsg174", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg175() As String
            Get
                Return ResourceManager.GetString("Selmsg175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg176() As String
            Get
                Return ResourceManager.GetString("Selmsg176", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg177() As String
            Get
                Return ResourceManager.GetString("Selmsg177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg178() As String
            Get
                Return ResourceManager.GetString("Selmsg178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg179() As String
            Get
                Return ResourceManager.GetString("Selmsg179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg180() As String
            Get
                Return ResourceManager.GetString("Selmsg180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg181() As String
            Get
                Return ResourceManager.GetString("Selmsg181", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg182() As String
            Get
                Return ResourceManager.GetString("Selmsg182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg183() As String
            Get
                Return ResourceManager.GetString("Selmsg183", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg184() As String
            Get
                Return ResourceManager.GetString("Selmsg184", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg185() As String
            Get
                Return ResourceManager.GetString("Selmsg185", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg186() As String
            Get
                Return ResourceManager.GetString("Selmsg186", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg187() As String
            Get
                Return ResourceManager.GetString("Selmsg187", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg188() As String
            Get
                Return ResourceManager.GetString("Selmsg188", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg189() As String
            Get
                Return ResourceManager.GetString("Selmsg189", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg190() As String
            Get
                Return ResourceManager.GetString("Selmsg190", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg191() As String
            Get
                Return ResourceManager.GetString("Selmsg191", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg192() As String
            Get
                Return ResourceManager.GetString("Selmsg192", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg193() As String
            Get
                Return ResourceManager.GetString("Selmsg193", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg194() As String
            Get
                Return ResourceManager.GetString("Selmsg194", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg195() As String
            Get
                Return ResourceManager.GetString("Selmsg195", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg196() As String
            Get
                Return ResourceManager.GetString("Selmsg196", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg197() As String
            Get
                Return ResourceManager.GetString("Selmsg197", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Selmsg198() As String
            Get
                Return ResourceManager.GetString("Selmsg198", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_000() As String
            Get
                Return ResourceManager.GetString("sensor_000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_001() As String
            Get
                Return ResourceManager.GetString("sensor_001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_002() As String
            Get
                Return ResourceManager.GetString("sensor_002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_003() As String
            Get
                Return ResourceManager.GetString("sensor_003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_004() As String
            Get
                Return ResourceManager.GetString("sensor_004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_005() As String
            Get
                Return ResourceManager.GetString("sensor_005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_006() As String
            Get
                Return ResourceManager.GetString("sensor_006", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_007() As String
            Get
                Return ResourceManager.GetString("sensor_007", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_008() As String
            Get
                Return ResourceManager.GetString("sensor_008", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_009() As String
            Get
                Return ResourceManager.GetString("sensor_009", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_010() As String
            Get
                Return ResourceManager.GetString("sensor_010", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_011() As String
            Get
                Return ResourceManager.GetString("sensor_011", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_012() As String
            Get
                Return ResourceManager.GetString("sensor_012", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_013() As String
            Get
                Return ResourceManager.GetString("sensor_013", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_014() As String
            Get
                Return ResourceManager.GetString("sensor_014", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_015() As String
            Get
                Return ResourceManager.GetString("sensor_015", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_016() As String
            Get
                Return ResourceManager.GetString("sensor_016", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sensor_017() As String
            Get
                Return ResourceManager.GetString("sensor_017", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF000() As String
            Get
                Return ResourceManager.GetString("SubOpsetF000", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF001() As String
            Get
                Return ResourceManager.GetString("SubOpsetF001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF002() As String
            Get
                Return ResourceManager.GetString("SubOpsetF002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF003() As String
            Get
                Return ResourceManager.GetString("SubOpsetF003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF100() As String
            Get
                Return ResourceManager.GetString("SubOpsetF100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF101() As String
            Get
                Return ResourceManager.GetString("SubOpsetF101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF102() As String
            Get
                Return ResourceManager.GetString("SubOpsetF102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF103() As String
            Get
                Return ResourceManager.GetString("SubOpsetF103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF104() As String
            Get
                Return ResourceManager.GetString("SubOpsetF104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF105() As String
            Get
                Return ResourceManager.GetString("SubOpsetF105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF106() As String
            Get
                Return ResourceManager.GetString("SubOpsetF106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF107() As String
            Get
                Return ResourceManager.GetString("SubOpsetF107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF108() As String
            Get
                Return ResourceManager.GetString("SubOpsetF108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF109() As String
            Get
                Return ResourceManager.GetString("SubOpsetF109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF110() As String
            Get
                Return ResourceManager.GetString("SubOpsetF110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF111() As String
            Get
                Return ResourceManager.GetString("SubOpsetF111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF112() As String
            Get
                Return ResourceManager.GetString("SubOpsetF112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF113() As String
            Get
                Return ResourceManager.GetString("SubOpsetF113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF114() As String
            Get
                Return ResourceManager.GetString("SubOpsetF114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF115() As String
            Get
                Return ResourceManager.GetString("SubOpsetF115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF116() As String
            Get
                Return ResourceManager.GetString("SubOpsetF116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF117() As String
            Get
                Return ResourceManager.GetString("SubOpsetF117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF118() As String
            Get
                Return ResourceManager.GetString("SubOpsetF118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF119() As String
            Get
                Return ResourceManager.GetString("SubOpsetF119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF120() As String
            Get
                Return ResourceManager.GetString("SubOpsetF120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF210() As String
            Get
                Return ResourceManager.GetString("SubOpsetF210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF211() As String
            Get
                Return ResourceManager.GetString("SubOpsetF211", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF212() As String
            Get
                Return ResourceManager.GetString("SubOpsetF212", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF213() As String
            Get
                Return ResourceManager.GetString("SubOpsetF213", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF214() As String
            Get
                Return ResourceManager.GetString("SubOpsetF214", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF215() As String
            Get
                Return ResourceManager.GetString("SubOpsetF215", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF216() As String
            Get
                Return ResourceManager.GetString("SubOpsetF216", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF217() As String
            Get
                Return ResourceManager.GetString("SubOpsetF217", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF218() As String
            Get
                Return ResourceManager.GetString("SubOpsetF218", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF219() As String
            Get
                Return ResourceManager.GetString("SubOpsetF219", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF220() As String
            Get
                Return ResourceManager.GetString("SubOpsetF220", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF221() As String
            Get
                Return ResourceManager.GetString("SubOpsetF221", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF222() As String
            Get
                Return ResourceManager.GetString("SubOpsetF222", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF223() As String
            Get
                Return ResourceManager.GetString("SubOpsetF223", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF224() As String
            Get
                Return ResourceManager.GetString("SubOpsetF224", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF225() As String
            Get
                Return ResourceManager.GetString("SubOpsetF225", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF226() As String
            Get
                Return ResourceManager.GetString("SubOpsetF226", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF227() As String
            Get
                Return ResourceManager.GetString("SubOpsetF227", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF228() As String
            Get
                Return ResourceManager.GetString("SubOpsetF228", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF229() As String
            Get
                Return ResourceManager.GetString("SubOpsetF229", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF230() As String
            Get
                Return ResourceManager.GetString("SubOpsetF230", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF231() As String
            Get
                Return ResourceManager.GetString("SubOpsetF231", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF232() As String
            Get
                Return ResourceManager.GetString("SubOpsetF232", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetF233() As String
            Get
                Return ResourceManager.GetString("SubOpsetF233", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SubOpsetForm() As String
            Get
                Return ResourceManager.GetString("SubOpsetForm", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tabcontrol_blue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabcontrol_blue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tabgrb00() As String
            Get
                Return ResourceManager.GetString("tabgrb00", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb01() As String
            Get
                Return ResourceManager.GetString("tabgrb01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb02() As String
            Get
                Return ResourceManager.GetString("tabgrb02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb03() As String
            Get
                Return ResourceManager.GetString("tabgrb03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb04() As String
            Get
                Return ResourceManager.GetString("tabgrb04", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb05() As String
            Get
                Return ResourceManager.GetString("tabgrb05", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb06() As String
            Get
                Return ResourceManager.GetString("tabgrb06", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb07() As String
            Get
                Return ResourceManager.GetString("tabgrb07", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb08() As String
            Get
                Return ResourceManager.GetString("tabgrb08", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb09() As String
            Get
                Return ResourceManager.GetString("tabgrb09", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabgrb10() As String
            Get
                Return ResourceManager.GetString("tabgrb10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage00() As String
            Get
                Return ResourceManager.GetString("tabpage00", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage01() As String
            Get
                Return ResourceManager.GetString("tabpage01", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage02() As String
            Get
                Return ResourceManager.GetString("tabpage02", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage03() As String
            Get
                Return ResourceManager.GetString("tabpage03", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage04() As String
            Get
                Return ResourceManager.GetString("tabpage04", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage05() As String
            Get
                Return ResourceManager.GetString("tabpage05", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tabpage06() As String
            Get
                Return ResourceManager.GetString("tabpage06", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
