''' <summary>
''' Reports which optional features are installed by checking whether particular executables exist
''' in the application folder, plus one check on the product name and one flag that is always on.
''' Each function caches its answer in a pair of Static locals: a flag marking that the check has
''' run, and the result. The file system or product name is read only on the first call, and later
''' calls return the stored value for the rest of the process. A file added or removed while the
''' program runs is not noticed until it restarts. The multi-test check also reuses the result of
''' the Bravirex check.
''' </summary>
Public Module Module9768Option

    ''' <summary>
    ''' Executable name that IsOptionPVEnabled looks for, kept as a public constant so other code
    ''' can refer to the same name.
    ''' </summary>
    Public Const OPTION_PV_EXENAME As String = "OptionPvCsvFile.exe"

    Public Function IsAppForLR5000() As Boolean
        ' Static locals keep their values between calls, so `once` stays True after the first call
        ' and the comparison below never runs again.
        Static once As Boolean
        Static fAppForLR5000 As Boolean
        If Not once Then
            ' The comparison ignores case, so a product name such as "lr5000viewer" also counts as
            ' a match.
            fAppForLR5000 = String.Compare(Application.ProductName, "LR5000Viewer", True) = 0
            once = True
        End If
        Return fAppForLR5000
    End Function

#Region "オプションフラグ"
    ''' <summary>SS2353の起動の有効・無効調査</summary>
    Public Function Is2353MailEnabled() As Boolean
        Static once As Boolean
        Static f2353MailSending As Boolean
        If Not once Then
            ' The executable name is joined to AppPathYen with plain concatenation, so this check
            ' relies on AppPathYen already ending with a path separator. The later checks use
            ' Path.Combine, which adds a separator when one is missing.
            f2353MailSending = IO.File.Exists(AppPathYen + "mail2353.exe")
            once = True
        End If
        Return f2353MailSending
    End Function

    ''' <summary>ModbusServerの起動の有効・無効調査</summary>
    Public Function IsModbusServerEnabled() As Boolean
        Static once As Boolean
        Static FmodbusServer As Boolean
        If Not once Then
            FmodbusServer = IO.File.Exists(AppPathYen + "ModbusServer.exe")
            once = True
        End If
        Return FmodbusServer
    End Function

    ''' <summary>SmartSiteServerの起動の有効・無効調査</summary>
    Public Function IsServerEnabled() As Boolean
        Static once As Boolean
        Static fServer As Boolean
        If Not once Then
            fServer = IO.File.Exists(AppPathYen + "SmartSiteServer.exe")
            once = True
        End If
        Return fServer
    End Function

    ''' <summary>OptionRecordの起動の有効・無効調査</summary>
    Public Function IsOptionRecordEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            ' Path.Combine inserts a separator between the folder and file name when the folder
            ' lacks one.
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionRecord.exe"))
            once = True
        End If
        Return f
    End Function
    ''' <summary>OptionMultiTest または OptionBravirex の起動の有効・無効調査(20110317) </summary>
    Public Function IsOptionMultiTestEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            ' Also True when OptionBravirex.exe exists. OrElse skips that check once
            ' OptionMultiTest.exe is found. IsOptionBravirexMultiTestEnabled keeps its own
            ' cache.
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionMultiTest.exe")) OrElse IsOptionBravirexMultiTestEnabled()
            once = True
        End If
        Return f
    End Function

    Public Function IsOptionBravirexMultiTestEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            ' Cached separately from IsOptionMultiTestEnabled, so calling this directly still
            ' reports only whether OptionBravirex.exe exists.
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionBravirex.exe"))
            once = True
        End If
        Return f
    End Function


    Public Function IsOptionRalviNoEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            ' This flag is driven by PcServer2.exe, whose name does not follow the Option*.exe
            ' pattern of the neighbouring checks.
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "PcServer2.exe"))
            once = True
        End If
        Return f
    End Function

    Public Function IsOptionElnoriaKougyouEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionElnoria.exe"))
            once = True
        End If
        Return f
    End Function

    Public Function IsOptionDravoNorEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionDravoNor.exe"))
            once = True
        End If
        Return f
    End Function

    Public Function IsOptionPVEnabled() As Boolean
        Static once As Boolean
        Static fExsts As Boolean
        If Not once Then
            ' Uses the shared constant so the file name checked here matches OPTION_PV_EXENAME
            ' wherever else it is used.
            fExsts = IO.File.Exists(IO.Path.Combine(AppPathYen, OPTION_PV_EXENAME))
            once = True
        End If
        Return fExsts
    End Function

    Public Function IsOptionRecordLimit() As Boolean
        Static once As Boolean
        Static fExists As Boolean
        If Not once Then
            ' Same cached existence check as the others; the name has no "Enabled" suffix, but it
            ' still returns True only when OptionRecordLimit.exe is present.
            fExists = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionRecordLimit.exe"))
            once = True
        End If
        Return fExists
    End Function

    Public Function IsOption2306DigitalFilterEnabled() As Boolean
        Static once As Boolean
        Static fExists As Boolean
        If Not once Then
            fExists = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionDF.exe"))
            once = True
        End If
        Return fExists
    End Function


    Public Function IsOptionYearlyReportEnabled() As Boolean
        Static once As Boolean
        Static fExists As Boolean
        If Not once Then
            fExists = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionYearlyReport.exe"))
            once = True
        End If
        Return fExists
    End Function

    Public Function IsOptionBMS() As Boolean
        Static once As Boolean
        Static fExists As Boolean
        If Not once Then
            fExists = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionBMS.exe"))
            once = True
        End If
        Return fExists
    End Function

    Public Function Is2343MewtocolEnabled() As Boolean
        ' Always True, with no file check and no cache.
        Return True
    End Function

    Public Function IsOptionSoltetiaCityEnabled() As Boolean
        Static once As Boolean
        Static f As Boolean
        If Not once Then
            f = IO.File.Exists(IO.Path.Combine(AppPathYen, "OptionSoltetiaCity.exe"))
            once = True
        End If
        Return f
    End Function


    Public Function IsDemandFuncEnabled() As Boolean
        Static once As Boolean
        Static fExists As Boolean
        If Not once Then
            ' Uses Or rather than OrElse, so on the first call both paths are checked even when
            ' the first file exists. The second path sits under the Program Files folder reported
            ' for the running process, so either file alone enables the feature.
            fExists = IO.File.Exists(IO.Path.Combine(AppPathYen, "Option2354Demand2.exe")) _
                        Or IO.File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "BRILAVEL\Demand Checker3\bin\DemandChecker3.exe"))
            once = True
        End If
        Return fExists
    End Function

#End Region ' オプションフラグ
End Module
