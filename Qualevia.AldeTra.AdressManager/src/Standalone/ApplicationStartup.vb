' Starts the address management as a standalone Windows Forms application. Callers fill the shared
' properties and then call RunApplication, which registers a theme, constructs frmAdressManager,
' copies the shared values onto it and runs it as the main form. The shared fields are therefore
' only a hand-over store: they must be set before RunApplication, and values set later do not
' reach the running form. An exception during startup, or one thrown out of Application.Run, ends
' in a dialog. That dialog can write report files to the temp folder and pass them, as a
' serialized mail description, to an external mail program. getApplicationInfo supplies the
' version text for that report.
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

Namespace Standalone
    ''' <summary>
    ''' Startobjekt für Programmstart als NET Anwendung
    ''' </summary>
    Public Class ApplicationStartup
        ''' <summary>
        ''' Backing fields of the shared properties below; apart from the property getters, they are
        ''' read only in RunApplication, where they are copied onto the new form.
        ''' </summary>
        Private Shared strfModulKennung As String
        Private Shared strfAdressID As String
        Private Shared strfDatabasePath As String
        Private Shared strfViewMode As String
        Private Shared strfSBIDwanted As String
        ''' <summary>
        ''' Ein MySplashScreen wird von BechWinNet uebergeben werden, 
        ''' welches wir benutzen wollen, um einen Start ohne Wartezeiten zu bekommen. 
        ''' Dabei muss aber der Code zum Ausblenden dieses Splashscreen in diesem Object
        ''' bleiben. Zuweisung muss in der Subroutine Application_StartupNextInstance
        ''' der Datei ThisApplication.vb erfolgen zB. so: 
        ''' ApplicationStartup.MySplashScreen = MyBase.SplashScreen
        ''' </summary>
        Public Shared MySplashScreen As System.Windows.Forms.Form = Nothing
        ''' <summary>
        ''' Backing field of Caption, handed to the form like the other settings.
        ''' </summary>
        Private Shared strfCaption As String

        ''' <summary>
        ''' Modulkennung gibt die zu startende Submaske (UserControl) an
        ''' </summary>
        Public Shared Property ModulKennung() As String
            Get
                Return strfModulKennung
            End Get
            Set(ByVal Kennung As String)
                strfModulKennung = Kennung
            End Set
        End Property
        ''' <summary>
        ''' Überschrift für das Hauptfenster
        ''' </summary>
        Public Shared Property Caption() As String
            Get
                Return strfCaption
            End Get
            Set(ByVal AppCaption As String)
                strfCaption = AppCaption
            End Set
        End Property
        ''' <summary>
        ''' ID des Teiledatensatzes welcher anzuzeigen ist.
        ''' Ist die ID= 0, wird mit der 1. Position der DKS ersetzt 
        ''' </summary>
        Public Shared Property AdressID() As String
            Get
                Return strfAdressID
            End Get
            Set(ByVal TeileID As String)
                strfAdressID = TeileID
            End Set
        End Property
        ''' <summary>
        ''' Datenbankumgebung, nicht benötigt, wenn ViewMode&lt;&gt;"" ist 
        ''' </summary>
        Public Shared Property DatabasePath() As String
            Get
                Return strfDatabasePath
            End Get
            Set(ByVal Database As String)
                strfDatabasePath = Database
            End Set
        End Property
        ''' <summary>
        ''' Kann Werte "Create", "Edit" oder ""
        ''' ""  => es wird nach ID oder nach der 1.Pos des Datenrecordsets standort: DKSRecordSet ersetzt wurde
        ''' wobei Create, Edit gesondert festgelegt wird und dann SBID ausgewertet wird
        ''' Ist ViewMode gefüllt, darf DatabasePath nicht gefüllt sein
        ''' Damit die Datenbank nicht gewechselt werden kann  
        ''' </summary>
        Public Shared Property ViewMode() As String
            Get
                Return strfViewMode
            End Get
            Set(ByVal Mode As String)
                strfViewMode = Mode
            End Set
        End Property
        ''' <summary>
        ''' Nur Auswertung wenn ViewMode &lt;&gt;"", mögliche Werte: Create, Edit,
        ''' Ist entweder:
        ''' Während ID track auch DKSrecordSet aktuallisieren
        ''' Wird beim Create ausgewertet, um den Teiledatensatz ordentlich zu bilden
        ''' Wird beim Edit ausgewertet, um den Teiledatensatz ordentlich zu bilden 
        ''' </summary>
        Public Shared Property SBIDwanted() As String
            Get
                Return strfSBIDwanted
            End Get
            Set(ByVal SBID As String)
                strfSBIDwanted = SBID
            End Set
        End Property

        '''<summary>
        '''Hauptprozedur für Programmstart aus dem .NET Framework
        '''</summary>
        Public Shared Sub RunApplication(ByVal parJustToSpeedUpLoad As Boolean)
            ' Any exception from here on lands in the error-report handler below instead of
            ' reaching the caller. This includes exceptions rethrown from the construction block
            ' and those thrown out of Application.Run.
            Try
                ' A failed theme registration does not stop the start. The explanatory message
                ' appears only when IsDesignNET returns true; otherwise startup continues
                ' silently.
                If RegisterTheme("QualeviaAdressManager") = False Then
                    If IsDesignNET() Then
                        MsgBox("Beim Laden des passenden Themes zur Adressverwaltung ist ein Feher aufgetreten." + vbCrLf +
                                "Möglicherweise fehlt die datei ""QualeviaAdressManager.c1theme"" " +
                                 "im PROGRAMM-Pfad Unterverzeichnis ""Styles""." + vbCrLf +
                                 "Oder der Name des Themes in der XML-Datei ""QualeviaAdressManager.c1theme"" differiert von ""QualeviaAdressManager"".",
                                 MsgBoxStyle.Information, Trt("AdrManager.4.5.2.dll"))
                    End If
                End If
                ' Start marker for the debug log. Each later step is timed the same way:
                ' StartStopWatch2 before it, and EndStopWatch2 formatted as msec text in the
                ' following ProgDebugOut.
                ProgDebugOut("______________ START RunApplication: " + Format(Now, "dd.MM.yyyy HH:mm:ss"), False)
                StartStopWatch2()
                Application.EnableVisualStyles()
                ProgDebugOut("______________frmAdressManagerRunApplication -> Application.EnableVisualStyles(): " _
                                + GetStringOfDuration(EndStopWatch2(), "msec"), False)
                Dim locAdrManager As frmAdressManager = Nothing
                ' Construction errors are shown in full (message, stack trace and source, then the
                ' same for any inner exception) only in the development environment. The bare
                ' Throw then rethrows the original exception so that the outer handler still runs.
                Try
                    StartStopWatch2()
                    Application.EnableVisualStyles()
                    locAdrManager = New frmAdressManager()
                    ProgDebugOut("______________frmAdressManagerRunApplication -> locAdrManager = New frmAdressManager(): " _
                                    + GetStringOfDuration(EndStopWatch2(), "msec"), False)
                    ' Restarts the timer, so the duration logged after Application.Run covers the
                    ' time the form was open; Application.Run returns only after its form closes.
                    StartStopWatch2()
                Catch ex As Exception
                    If FunktionenNET.bIstEntwicklungNET() Then
                        MsgBox(ex.Message + vbCrLf + "StackTrace:" + vbCrLf + ex.StackTrace + vbCrLf + "Source:" + vbCrLf + ex.Source, MsgBoxStyle.SystemModal, "RABI Exception")
                        If ex.InnerException IsNot Nothing Then
                            MsgBox(ex.InnerException.Message + vbCrLf + "StackTrace:" + vbCrLf + ex.InnerException.StackTrace + vbCrLf + "Source:" + vbCrLf + ex.InnerException.Source, MsgBoxStyle.SystemModal, "RABI Exception")
                        End If
                    End If
                    Throw
                End Try
                ' Only a real start hands the shared settings to the form and runs it. With
                ' parJustToSpeedUpLoad True, the form is constructed and immediately dropped,
                ' which incurs the construction cost in advance without showing anything or using
                ' the shared values.
                If parJustToSpeedUpLoad = False Then
                    locAdrManager.Modulkennung = strfModulKennung
                    locAdrManager.AdressID = strfAdressID
                    locAdrManager.DatabasePath = strfDatabasePath
                    locAdrManager.ViewMode = strfViewMode
                    locAdrManager.SBIDwanted = strfSBIDwanted
                    locAdrManager.MySplashScreen = MySplashScreen
                    locAdrManager.Caption = strfCaption
                    ''''''Globale Hauptklasse aufrufen
                    Application.Run(locAdrManager)
                    ProgDebugOut("______________frmAdressManagerRunApplication -> locAdrManager = Application.Run: " _
                                    + GetStringOfDuration(EndStopWatch2(), "msec"), False)
                Else
                    locAdrManager = Nothing
                End If
            Catch ex As Exception
                ' The dialog is system modal and offers Yes/No; only Yes builds and sends the
                ' report, and either answer lets RunApplication end normally.
                Dim dialogResult As MsgBoxResult
                dialogResult = MsgBox(Trt("Das Programm ist auf einen unbehandelten Fehler aufgelaufen und wird beendet.") + vbCrLf + Trt("Wollen Sie per E-Mail einen Fehlerbericht an die Firma 'Qualevia + Partner' schicken?") + vbCrLf + vbCrLf + ex.Message,
                                      MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.SystemModal,
                                      Trt("Unbehandelter Fehler"))
                If dialogResult = MsgBoxResult.Yes Then
                    Try
                        ' Up to three files are produced: the version text (.txt), the exception
                        ' as XML and, if present, the inner exception as a separate XML. Each file
                        ' is written only when its text is non-empty, and an existing file of the
                        ' same name is overwritten.
                        Dim strAppInfo As String = getApplicationInfo()
                        Dim strExceptionInfo As String = ""
                        Dim strExecepptionType As String = ""
                        Dim strInnerExceptionInfo As String = ""
                        If ex IsNot Nothing Then
                            strExceptionInfo = New clsExceptionXElement(ex).ToString()
                            If ex.InnerException IsNot Nothing Then
                                strInnerExceptionInfo = New clsExceptionXElement(ex.InnerException).ToString()
                            End If
                        End If
                        Dim strDateiname As String = ""
                        If strAppInfo <> "" Then
                            ' Example: a tmp value of C:\Temp\ first loses its trailing backslash,
                            ' giving C:\Temp\ followed by GlobalAppName and _Fehlerbericht.txt, so
                            ' the separator is never doubled. The same trimming is repeated for
                            ' each file built below.
                            strDateiname = Environ("tmp")
                            If strDateiname.EndsWith("\") = True Then strDateiname = strDateiname.Substring(0, strDateiname.Length - 1)
                            strDateiname = strDateiname & "\" & GlobalAppName & "_Fehlerbericht.txt"
                            System.IO.File.WriteAllText(strDateiname, strAppInfo)
                        End If
                        Dim strDateinameExec As String = ""
                        If strExceptionInfo <> "" Then
                            strDateinameExec = Environ("tmp")
                            If strDateinameExec.EndsWith("\") = True Then strDateinameExec = strDateinameExec.Substring(0, strDateinameExec.Length - 1)
                            strDateinameExec = strDateinameExec & "\" & GlobalAppName & "_Fehlerbericht.xml"
                            System.IO.File.WriteAllText(strDateinameExec, strExceptionInfo)
                        End If
                        Dim strDateinameInnerExec As String = ""
                        If strInnerExceptionInfo <> "" Then
                            strDateinameInnerExec = Environ("tmp")
                            If strDateinameInnerExec.EndsWith("\") = True Then strDateinameInnerExec = strDateinameInnerExec.Substring(0, strDateinameInnerExec.Length - 1)
                            strDateinameInnerExec = strDateinameInnerExec & "\" & GlobalAppName & "_FehlerberichtIE.xml"
                            System.IO.File.WriteAllText(strDateinameInnerExec, strInnerExceptionInfo)
                        End If

                        Dim PoBoMail As New netbppopemail
                        Dim strAlteAdresse As String = "info@oldvendor.example"
                        Dim strSupportAdresse As String = "support@vendor.example"

                        ' The recipient comes from the configuration key ErrorToAdress under
                        ' GlobalAppName and defaults to the support address. A stored value equal
                        ' to the older address is replaced by the support address, so old
                        ' configurations still reach the current recipient.
                        Dim strToAddress As String = ModBpIniNET.Bechwin_Eintrag(GlobalAppName, "ErrorToAdress", strSupportAdresse)
                        If strToAddress = strAlteAdresse Then
                            strToAddress = strSupportAdresse
                        End If
                        PoBoMail.toaddress = strToAddress
                        PoBoMail.subject = "KdNr.: " & GetKundenNummer() & "   Unerwarteter Fehler im Modul (" & GlobalAppName & ") aufgetreten!"
                        ' An upper bound of 3 gives four body lines: a request for details, two
                        ' empty lines and a closing line.
                        PoBoMail.bodytext = New netbppopemailBodytext(3) {}
                        PoBoMail.bodytext(0) = New netbppopemailBodytext()
                        PoBoMail.bodytext(0).Value = "Bitte ergänzen Sie diese E-Mail um Informationen zum Fehler: "
                        PoBoMail.bodytext(1) = New netbppopemailBodytext()
                        PoBoMail.bodytext(1).Value = ""
                        PoBoMail.bodytext(2) = New netbppopemailBodytext()
                        PoBoMail.bodytext(2).Value = ""
                        PoBoMail.bodytext(3) = New netbppopemailBodytext()
                        PoBoMail.bodytext(3).Value = "Danke, Ihr Qualevia Team "
                        ' Attachments, falls vorhanden, der Reihe nach anfügen

                        PoBoMail.attachment = New netbppopemailAttachment(2) {}
                        ' The array upper bound 2 gives three slots. Slots 0 and 1 always receive
                        ' the two file names, even when these are still empty strings because no
                        ' file was written. Slot 2 stays Nothing when there is no inner exception.
                        PoBoMail.attachment(0) = New netbppopemailAttachment()
                        PoBoMail.attachment(0).Value = strDateiname
                        PoBoMail.attachment(1) = New netbppopemailAttachment()
                        PoBoMail.attachment(1).Value = strDateinameExec
                        If strDateinameInnerExec <> "" Then
                            PoBoMail.attachment(2) = New netbppopemailAttachment() With {
                                .Value = strDateinameInnerExec
                            }
                        End If
                        ' The mail description is serialized with XmlSerializer to a fixed file
                        ' name in the temp folder; FileMode.Create replaces a file left from an
                        ' earlier report.
                        Dim strFilename As String = Environ("tmp")
                        If strFilename.EndsWith("\") = True Then strFilename = strFilename.Substring(0, strFilename.Length - 1)
                        strFilename = strFilename & "\" & "~NetBPPopEMail.xml"
                        Dim objStreamWriter As New IO.FileStream(strFilename, IO.FileMode.Create)
                        Dim x As New System.Xml.Serialization.XmlSerializer(PoBoMail.GetType)
                        x.Serialize(objStreamWriter, PoBoMail)
                        objStreamWriter.Close()

                        ' The mail program receives the path as -XML directly followed by the
                        ' quoted file name. The quotes keep a path containing spaces together as
                        ' one argument.
                        Process.Start(FunktionenNET.GetEXEmitPfad("BPPopEMail.exe"), "-XML""" & strFilename & """")
                    Catch ex1 As Exception
                        ' wir machen hier nichts (hoffen wir das der Anwender es richtig a:n Qualevia schickt)
                    End Try
                End If
            End Try
            ' Reached both after a normal end and after the error handler, because that handler
            ' does not rethrow.
            ProgDebugOut("______________ END RunApplication: " + Format(Now, "dd.MM.yyyy hh:mm:ss"), False)
        End Sub
        ''' <summary>
        ''' Versammelt einige Information über die Assemblies und deren Versionen in einen String, 
        ''' welche er auch zurückgibt.
        ''' </summary>
        Private Shared Function getApplicationInfo() As String
            ' Two sources are combined here. The file version is read from the running
            ' executable's version resource, while the assembly version comes from the assembly
            ' containing this code; the two differ when this code runs inside another host
            ' executable.
            Dim assyExec As Assembly = Assembly.GetExecutingAssembly()
            Dim currentAssembly As AssemblyInfo = New AssemblyInfo(assyExec)
            Dim va As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
            Dim strDateiversion As String = "{0}" ' File Version aus AssemblyInfo
            strDateiversion = String.Format(strDateiversion, va.FileVersion)
            Dim strAssemblyversion As String = "{0}.{1}.{2}.{3}" ' Assemblyversion
            strAssemblyversion = String.Format(strAssemblyversion, currentAssembly.Version.Major, currentAssembly.Version.Minor,
                                               currentAssembly.Version.Build, currentAssembly.Version.Revision)

            ' Read from the section Programm Version, key Version; the text is empty when the
            ' entry is missing.
            Dim strBAVAVersion As String = ModBpIniNET.Bechwin_Eintrag("Programm Version", "Version", "") ' QUALEVIA AVA - Version
            Dim strLoadedAssemblies As String = ""
            For Each currentLoadedAssembly As Assembly In currentAssembly.LoadedAssemblies
                Dim fileVersion As String = ""
                ' GetCustomAttributes returns an empty array for an assembly without
                ' AssemblyFileVersionAttribute, so the index (0) throws. The catch covers that
                ' case as well as read failures and leaves the version empty.
                Try ' evntl. aufgrund fehlender Rechte nicht auszulesen
                    fileVersion = CType(currentLoadedAssembly.GetCustomAttributes(GetType(AssemblyFileVersionAttribute), False)(0), AssemblyFileVersionAttribute).Version
                Catch ex As Exception
                    fileVersion = ""
                End Try
                ' One line per loaded assembly: its full name, the marker " aus GAC" when it comes
                ' from the global assembly cache, and its file version. IIf returns Object, hence
                ' the ToString.
                strLoadedAssemblies &= currentLoadedAssembly.FullName + IIf(currentLoadedAssembly.GlobalAssemblyCache, " aus GAC", "").ToString() & " Fileversion: " & fileVersion & vbNewLine
            Next
            ' The result contains the application name, the three version lines, a blank line, and
            ' then the assembly list under its own heading; the labels pass through Trt.
            Return GlobalAppName & vbNewLine & Trt("Dateiversion") & ": " & strDateiversion & vbNewLine _
                & Trt("Assemblyversion") & ": " & strAssemblyversion & vbNewLine _
                 & Trt("QUALEVIA AVA - Version") & ": " & strBAVAVersion & vbNewLine & vbNewLine _
                & Trt("Geladene Assemblies") & ": " & vbNewLine & strLoadedAssemblies
        End Function

    End Class
End Namespace
