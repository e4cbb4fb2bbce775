Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

''' <summary>
''' Holds the plug-in's shared state and the credential and document-property handling used by both
''' the Access and Excel hosts. Credentials are kept per document. LoadCredentials seeds an
''' in-memory cache, and GetDbCredentials reads the WSDL address and a GUID from custom properties
''' of the current database or workbook, then unmasks the registry value named by that GUID.
''' GetCachedProfile and SetCachedProfile look up or store cache entries by lowercased document
''' name. CallProxy ties these together: it resolves a profile, shows the login dialog when no
''' password is known, makes the web API call chosen by callType and, on success, persists the
''' profile through SaveCredentials. LoadCredentials must run before the cache is read, since
''' GetCachedProfile starts from entry 0.
''' </summary>
Module General


    ''' <summary>
    ''' One cache entry per Access database or Excel workbook; IsAccess and DbName (lowercased when
    ''' added by SetCachedProfile) form the lookup key, and the other fields hold the login and web
    ''' service address for that document.
    ''' </summary>
    Structure CachedProfile
        Dim IsAccess As Boolean
        Dim DbName As String
        Dim AccountID As String
        Dim Profile As String
        Dim Password As String
        Dim WSDL As String
        Dim AllowSavePassword As Boolean
    End Structure
    Enum SupportedOfficeApplicationsEnum
        Access
        Excel
    End Enum
    ''' <summary>
    ''' The parameter list matches the Win32 TimerProc callback: window, message, timer id and tick
    ''' time.
    ''' </summary>
    Public Delegate Sub SyncDelegate(ByVal hWnd As Integer, ByVal uMsg As Integer, ByVal idEvent As Integer, ByVal dwTime As Integer)
    ''' <summary>
    ''' LoadCredentials recreates this cache with one blank Access entry at index 0, which
    ''' GetCachedProfile returns when nothing matches; SetCachedProfile only ever grows it.
    ''' </summary>
    Private CachedProfiles() As CachedProfile
    Public Const cDefaultRSAWsdlURL As String = "http://lib.dalrorex.com/rsa/rsa.asmx?wsdl"
    Public Const cDefaultBridgeWSAPIWsdlURL As String = "https://bridge.dalrorex.net/ws/api.asmx?wsdl"
    Public Const cOnlineHelpURL As String = "http://howto.dalrorex.com?p=252"
    ''' <summary>
    ''' Names of custom document properties kept in the database or workbook; cbGUID links the file
    ''' to its registry value under cRegSectionFiles, and cbWSDL holds its web service address.
    ''' </summary>
    Public Const cbOfflineSync As String = "cbRemoteSync"
    Public Const cbAutoSync As String = "cbAutoRefresh"
    Public Const cbAutoSyncInterval As String = "cbAutoRefreshInterval"
    Public Const cbObjectName As String = "cbObjectName"
    Public Const cbView As String = "cbView"
    Public Const cbSyncLast As String = "cbRefreshLast"
    Public Const cbGUID As String = "cbBridgeServer"
    Public Const cbWSDL As String = "cbBridgeURL"
    Public Const cAppProductName = "Dalrorex Bridge Plug-in"
    Public Const cAppName = "Dalrorex Bridge Remote Sync Agent"
    ''' <summary>
    ''' Section and key names passed to GetSetting, SaveSetting and DeleteSetting under the cAppName
    ''' application key.
    ''' </summary>
    Public Const cRegSectionGeneral As String = "Settings"
    Public Const cRegSectionConnection As String = "Connect"
    Public Const cRegSectionFiles As String = "Files"
    Public Const cRegKeyAccount As String = "Account"
    Public Const cRegKeyProfile As String = "Profile"
    Public Const cRegKeyPassword As String = "Name"
    Public Const cRegKeyAllowSavePassword As String = "AllowSave"
    Public Const cRegKeyURL As String = "URL"
    Public Const cRegKeyHelperURL As String = "HelperURL"
    Public Const cRegKeyTimeout As String = "Timeout"
    ''' <summary>
    ''' Text XORed character by character with the credential string in MaskCredentials and
    ''' UnmaskCredentials; it is used doubled, so a packed credential string may be at most twice
    ''' its length.
    ''' </summary>
    Private Const Mask = "Dalrorex Bridge Remote Sync Agent version  Copyright  BETA  Dalrorex, Inc."
    ''' <summary>
    ''' strWS_URL is set from the profile before each CallProxy web call, while lTimeout and
    ''' strWS_Helper_URL are loaded by LoadCredentials and written back by SaveCredentials.
    ''' </summary>
    Public strWS_URL As String
    Public lTimeout As Integer
    Public strWS_Helper_URL As String

    Public GetMode As Boolean
    Public Caller As String
    Public LoginWorkbookName As String
    ''' <summary>
    ''' Late-bound host application objects; the cache lookups test these for Nothing before
    ''' touching CurrentDb or Workbooks.
    ''' </summary>
    Public AccessApp As Object = Nothing
    Public ExcelApp As Object = Nothing
    ''' <summary>
    ''' Checked by CallProxy right after the login dialog closes; when True the call is abandoned
    ''' and CallProxy returns False.
    ''' </summary>
    Public bLoginCancelled As Boolean
    Public bSettingsWasLoaded As Boolean
    Public bAccessSyncNowRunning As Boolean
    Public bExcelSyncNowRunning As Boolean
    Public tAccessTimer As Windows.Forms.Timer
    Public tExcelTimer As Windows.Forms.Timer
    ''' <summary>
    ''' GetDbCredentials, SaveCredentials and MakeLogout act on a host only while its flag is True.
    ''' </summary>
    Public bAccessConnected As Boolean
    Public bExcelConnected As Boolean
    Public mApplicationType As SupportedOfficeApplicationsEnum
    Public bExcelFormIsLocked As Boolean
    Public bAccessFormIsLocked As Boolean
    Public Enum eShowWindowCommands
        SW_SHOWNORMAL = 1
    End Enum
    ' The strings are input only (LPCSTR), so they go as plain LPStr: a Declare's default copy-back
    ' of a String argument fails for the Nothing that Help and Check for updates pass.
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpOperation As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFile As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpParameters As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    ''' <summary>
    ''' Returns a new GUID, either as 32 hex digits without dashes or, when bCanonicalForm is True,
    ''' dashed and wrapped in braces; SaveCredentials uses the braced form as the document's
    ''' registry value name.
    ''' </summary>
    Private Function CreateGUID(Optional ByRef bCanonicalForm As Boolean = False) As String
        Dim Result As String
        Result = Guid.NewGuid().ToString()
        If Not bCanonicalForm Then
            Result = Result.Replace("-", String.Empty)
        Else
            Result = "{" & Result & "}"
        End If
        Return Result
    End Function
    ''' <summary>
    ''' Returns the cached profile for the current Access database or for the given (or active)
    ''' Excel workbook, matched case-insensitively on name and host kind; it falls back to entry 0,
    ''' so LoadCredentials must have run first.
    ''' </summary>
    Public Function GetCachedProfile(ByRef IsAccess As Boolean, ByRef WorkbookName As String) As CachedProfile
        Dim ReturnValue As CachedProfile
        ReturnValue = CachedProfiles(0)

        Dim i As Integer
        Dim szFindString As String
        'Access
        If IsAccess And AccessApp IsNot Nothing Then
            Dim objTmpDB As Object
            objTmpDB = AccessApp.CurrentDb()
            If Not objTmpDB Is Nothing Then

                ' The database object is released in Finally, so its COM reference is dropped even
                ' if reading the name or the loop throws.
                Try
                    szFindString = LCase(objTmpDB.Name)

                    ' The first match wins; a later entry with the same kind and name would never
                    ' be returned.
                    For i = LBound(CachedProfiles) To UBound(CachedProfiles)
                        If CachedProfiles(i).IsAccess And LCase(CachedProfiles(i).DbName) = szFindString Then
                            ReturnValue = CachedProfiles(i)
                            Exit For

                        End If
                    Next i


                Finally
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(objTmpDB)
                    objTmpDB = Nothing
                End Try
            End If
        End If
        'Excel
        If Not IsAccess And ExcelApp IsNot Nothing AndAlso ExcelApp.Workbooks.Count > 0 Then
            ' An empty name means the active workbook; lowercasing makes the lookup ignore case.
            If String.IsNullOrEmpty(WorkbookName) Then
                szFindString = LCase(ExcelApp.ActiveWorkbook.Name)
            Else
                szFindString = LCase(WorkbookName)
            End If


            For i = LBound(CachedProfiles) To UBound(CachedProfiles)
                If Not CachedProfiles(i).IsAccess And LCase(CachedProfiles(i).DbName) = szFindString Then
                    ReturnValue = CachedProfiles(i)
                    Exit For
                End If
            Next i
        End If

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Stores cProfile for the current database or workbook. An entry with the same kind and
    ''' lowercased name is overwritten; otherwise the array grows by one and the new entry gets
    ''' IsAccess and DbName set here. Because cProfile is ByRef, those two fields also change in the
    ''' caller's copy.
    ''' </summary>
    Public Sub SetCachedProfile(ByRef IsAccess As Boolean, ByRef cProfile As CachedProfile, ByRef WorkbookName As String)
        Dim i As Integer
        Dim szFindString As String
        'Access
        If IsAccess And AccessApp IsNot Nothing Then
            Dim objTmpDB As Object
            objTmpDB = AccessApp.CurrentDb()
            If Not objTmpDB Is Nothing Then
                szFindString = LCase(objTmpDB.Name)


                For i = LBound(CachedProfiles) To UBound(CachedProfiles)
                    If CachedProfiles(i).IsAccess And LCase(CachedProfiles(i).DbName) = szFindString Then
                        CachedProfiles(i) = cProfile
                        ' Released here because Return skips the release that follows the loop.
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objTmpDB)
                        Return
                    End If
                Next i
                ' Example: with entries 0 to 2 and no match, the array becomes 0 to 3 and the
                ' profile lands at index 3.
                ReDim Preserve CachedProfiles(UBound(CachedProfiles) + 1)
                cProfile.IsAccess = True
                cProfile.DbName = szFindString
                CachedProfiles(UBound(CachedProfiles)) = cProfile

                System.Runtime.InteropServices.Marshal.ReleaseComObject(objTmpDB)
                objTmpDB = Nothing

            End If
        End If
        'Excel
        If Not IsAccess And ExcelApp IsNot Nothing AndAlso ExcelApp.Workbooks.Count > 0 Then
            If String.IsNullOrEmpty(WorkbookName) Then
                szFindString = LCase(ExcelApp.ActiveWorkbook.Name)
            Else
                szFindString = LCase(WorkbookName)
            End If


            For i = LBound(CachedProfiles) To UBound(CachedProfiles)
                If Not CachedProfiles(i).IsAccess And LCase(CachedProfiles(i).DbName) = szFindString Then
                    CachedProfiles(i) = cProfile
                    Exit Sub
                End If
            Next i
            ReDim Preserve CachedProfiles(UBound(CachedProfiles) + 1)
            cProfile.IsAccess = False
            cProfile.DbName = szFindString
            CachedProfiles(UBound(CachedProfiles)) = cProfile

        End If
    End Sub
    ''' <summary>
    ''' Removes the account, profile, password and allow-save values from the general section and
    ''' the URL from the connection section, then writes the helper URL and timeout. For each
    ''' connected host it stores the WSDL in the document and the masked credentials in the registry
    ''' under that document's GUID. On Error Resume Next lets DeleteSetting pass when a key is
    ''' absent, and it also hides any other failure in this Sub.
    ''' </summary>
    Public Sub SaveCredentials(ByRef cp As CachedProfile, Optional ByRef WorkbookName As String = "")
        On Error Resume Next
        DeleteSetting(cAppName, cRegSectionGeneral, cRegKeyAccount)
        DeleteSetting(cAppName, cRegSectionGeneral, cRegKeyProfile)
        DeleteSetting(cAppName, cRegSectionGeneral, cRegKeyAllowSavePassword)
        DeleteSetting(cAppName, cRegSectionGeneral, cRegKeyPassword)
        DeleteSetting(cAppName, cRegSectionConnection, cRegKeyURL)
        SaveSetting(cAppName, cRegSectionConnection, cRegKeyHelperURL, strWS_Helper_URL)
        SaveSetting(cAppName, cRegSectionConnection, cRegKeyTimeout, CStr(lTimeout))

        If bAccessConnected Then
            SetAccessDBProperty(cbWSDL, cp.WSDL)
            Dim GUID As String

            ' A missing or empty GUID property gets a new braced GUID written to the document, so
            ' later GetDbCredentials calls find the same registry value.
            GUID = GetAccessDBProperty(cbGUID, Nothing)
            If GUID = Nothing Then
                GUID = CreateGUID(True)
                SetAccessDBProperty(cbGUID, GUID)

            End If
            ' The registry value is keyed by the GUID stored inside the file, not by its name or
            ' path.
            SaveSetting(cAppName, cRegSectionFiles, GUID, MaskCredentials(cp.AccountID, cp.Profile, cp.Password, cp.AllowSavePassword))

        End If
        If bExcelConnected Then
            ' An empty WorkbookName makes the property helpers use the active workbook.
            SetExcelWorkbookProperty(WorkbookName, cbWSDL, cp.WSDL)
            Dim GUID As String

            GUID = GetExcelWorkbookProperty(WorkbookName, cbGUID, Nothing)
            If GUID = Nothing Then
                GUID = CreateGUID(True)
                SetExcelWorkbookProperty(WorkbookName, cbGUID, GUID)

            End If
            SaveSetting(cAppName, cRegSectionFiles, GUID, MaskCredentials(cp.AccountID, cp.Profile, cp.Password, cp.AllowSavePassword))

        End If
    End Sub
    ''' <summary>
    ''' Runs only once, guarded by bSettingsWasLoaded. It resets the cache to a single blank Access
    ''' entry and loads the helper URL and timeout, falling back to cDefaultRSAWsdlURL and 60.
    ''' </summary>
    Public Sub LoadCredentials()
        If bSettingsWasLoaded Then Exit Sub
        ReDim CachedProfiles(0)
        CachedProfiles(0).AccountID = ""
        CachedProfiles(0).AllowSavePassword = False
        CachedProfiles(0).DbName = ""
        CachedProfiles(0).IsAccess = True
        CachedProfiles(0).Password = ""
        CachedProfiles(0).Profile = ""
        CachedProfiles(0).WSDL = ""
        On Error Resume Next
        strWS_Helper_URL = GetSetting(cAppName, cRegSectionConnection, cRegKeyHelperURL, cDefaultRSAWsdlURL)
        Err.Clear()
        ' If the stored text does not convert to Integer, Resume Next leaves the error in Err and
        ' lTimeout is forced to 60.
        lTimeout = GetSetting(cAppName, cRegSectionConnection, cRegKeyTimeout, "60")
        If Err.Number <> 0 Then lTimeout = 60
        bSettingsWasLoaded = True

    End Sub
    ''' <summary>
    ''' Builds a profile from what is stored for the connected document: first the WSDL property
    ''' (defaulting to cDefaultBridgeWSAPIWsdlURL), then the masked registry value named by the GUID
    ''' property. If both hosts are connected, the Excel pass runs last and its values replace the
    ''' Access ones. WorkbookName is ByRef and receives the active workbook's name when empty.
    ''' </summary>
    Public Function GetDbCredentials(Optional ByRef WorkbookName As String = "") As CachedProfile
        Dim tmpCachedProfile As New CachedProfile
        tmpCachedProfile.AccountID = ""
        GetDbCredentials = tmpCachedProfile
        Dim GUID As String
        Dim aCred() As String
        If bAccessConnected Then

            Dim objTmpDB As Object

            objTmpDB = AccessApp.CurrentDb()
            If Not objTmpDB Is Nothing Then

                tmpCachedProfile.WSDL = GetAccessDBProperty(cbWSDL, cDefaultBridgeWSAPIWsdlURL)
                GUID = GetAccessDBProperty(cbGUID, Nothing)
                If GUID = Nothing Then
                    ' With no GUID, unmasking Nothing yields the blank result whose allow-save
                    ' flag is "0".
                    aCred = UnmaskCredentials(Nothing)
                Else
                    aCred = UnmaskCredentials(GetSetting(cAppName, cRegSectionFiles, GUID, ""))
                End If

                ' aCred(3) holds "0" or "1" and converts to the Boolean. If any step throws, the
                ' Catch refills every field from the blank result, so a partly read profile is
                ' never returned.
                Try
                    tmpCachedProfile.AccountID = aCred(0)
                    tmpCachedProfile.Profile = aCred(1)
                    tmpCachedProfile.Password = aCred(2)
                    tmpCachedProfile.AllowSavePassword = aCred(3)
                    tmpCachedProfile.IsAccess = True
                    tmpCachedProfile.DbName = objTmpDB.Name
                Catch ex As Exception
                    aCred = UnmaskCredentials(Nothing)
                    tmpCachedProfile.AccountID = aCred(0)
                    tmpCachedProfile.Profile = aCred(1)
                    tmpCachedProfile.Password = aCred(2)
                    tmpCachedProfile.AllowSavePassword = aCred(3)
                    tmpCachedProfile.IsAccess = True

                    tmpCachedProfile.DbName = objTmpDB.Name
                End Try


                System.Runtime.InteropServices.Marshal.ReleaseComObject(objTmpDB)
                objTmpDB = Nothing

            End If

        End If

        ' AndAlso stops Workbooks.Count from being read when Excel is not connected.
        If bExcelConnected AndAlso ExcelApp.Workbooks.Count > 0 Then
            If String.IsNullOrEmpty(WorkbookName) Then
                WorkbookName = ExcelApp.ActiveWorkbook.Name
            End If
            tmpCachedProfile.WSDL = GetExcelWorkbookProperty(WorkbookName, cbWSDL, cDefaultBridgeWSAPIWsdlURL)

            GUID = GetExcelWorkbookProperty(WorkbookName, cbGUID, Nothing)
            If GUID = Nothing Then
                aCred = UnmaskCredentials(Nothing)
            Else
                aCred = UnmaskCredentials(GetSetting(cAppName, cRegSectionFiles, GUID, ""))
            End If
            Try
                tmpCachedProfile.AccountID = aCred(0)
                tmpCachedProfile.Profile = aCred(1)
                tmpCachedProfile.Password = aCred(2)
                tmpCachedProfile.AllowSavePassword = aCred(3)
                tmpCachedProfile.IsAccess = False
                tmpCachedProfile.DbName = WorkbookName
            Catch ex As Exception

                aCred = UnmaskCredentials(Nothing)
                tmpCachedProfile.AccountID = aCred(0)
                tmpCachedProfile.Profile = aCred(1)
                tmpCachedProfile.Password = aCred(2)
                tmpCachedProfile.AllowSavePassword = aCred(3)
                tmpCachedProfile.IsAccess = False

                tmpCachedProfile.DbName = WorkbookName
            End Try
        End If
        GetDbCredentials = tmpCachedProfile
    End Function
    ''' <summary>
    ''' Packs the four values into one string, then masks it. Before masking the layout is: Account,
    ''' then "1" plus Password (or just "0"), then Profile, Chr(1), Chr(length of Profile),
    ''' Chr(length of Password + 1, or 1) and Chr(length of Account).
    ''' </summary>
    Private Function MaskCredentials(ByVal Account As String, ByVal Profile As String, _
        ByVal Password As String, ByVal AllowSavePassword As Boolean) As String
        Dim Key As Byte
        Dim sTemp As String
        Dim i As Short
        Dim res() As String
        sTemp = String.Empty
        ' The key comes from the clock: the seconds are halved and rounded into a Byte, giving 0
        ' to 30, and 0 is replaced by 30 so the key is never zero.
        Key = Second(Now()) / 2
        If Key = 0 Then Key = 30
        Dim sAccount As String
        sAccount = Account
        If AllowSavePassword Then
            sAccount = sAccount & "1" & Password
        Else
            sAccount = sAccount & "0"
        End If
        sAccount = sAccount & Profile
        sAccount = sAccount & Chr(1)
        sAccount = sAccount & Chr(Len(Profile))
        If AllowSavePassword Then
            sAccount = sAccount & Chr(Len(Password) + 1)
        Else
            sAccount = sAccount & Chr(1)
        End If
        sAccount = sAccount & Chr(Len(Account))
        ' VB evaluates + before Xor, so each output character is (code + Key) Xor the mask code at
        ' that position. Example: Account "ab", Profile "p", Password "xy" with saving allowed
        ' gives "ab1xyp" followed by Chr(1), Chr(1), Chr(3) and Chr(2), nine characters in all.
        For i = 0 To (Len(sAccount) - 1)
            sTemp = sTemp & ChrW(Asc(sAccount.Chars(i)) + Key _
              Xor Asc((Mask & Mask).Chars(i)))
        Next
        ' The fourth character from the end, which held the Chr(1) marker, is overwritten with
        ' Chr(Key + 32) so UnmaskCredentials can recover the key.
        Mid(sTemp, Len(sTemp) - 3, 1) = Chr(Key + 32)
        MaskCredentials = sTemp
        ' The result is checked by unmasking it; if the account does not come back unchanged, the
        ' whole masking is repeated, which picks a new key whenever the clock second has moved.
        If Not String.IsNullOrEmpty(Account) Then
            res = UnmaskCredentials(sTemp)
            If Account <> res(0) Then
                Return MaskCredentials(Account, Profile, Password, AllowSavePassword)
            End If
        End If
    End Function
    ''' <summary>
    ''' Reverses MaskCredentials and returns a five-slot array: 0 account, 1 profile, 2 password, 3
    ''' the "0"/"1" allow-save flag, 4 unused. Input shorter than 8 characters, including Nothing,
    ''' leaves every slot unset except the flag "0". Any error while decoding is swallowed, and the
    ''' slots filled so far are kept.
    ''' </summary>
    Private Function UnmaskCredentials(ByVal str As String) _
        As String()
        Dim i As Short
        Dim sTemp As String
        sTemp = String.Empty
        Dim Key As Short
        Dim LenAccount As Short
        Dim LenProfile As Short
        Dim aRes() As String
        ReDim aRes(4)
        aRes(3) = "0"
        UnmaskCredentials = aRes
        If Len(str) >= 8 Then
            Try
                ' Despite its name, LenAccount first holds the key, read from the character
                ' MaskCredentials replaced, minus 32.
                LenAccount = Asc(Mid(str, Len(str) - 3, 1)) - 32
                Dim j() As Byte
                Dim i1 As Short
                For i = 0 To (Len(str) - 1)
                    ' The character's two UTF-16 bytes are summed into one value, XORed with the
                    ' mask and reduced by the key, which undoes (code + Key) Xor mask; a sum above
                    ' 255 makes CByte throw and ends decoding through the Catch.
                    j = System.Text.Encoding.Unicode.GetBytes(str.Chars(i))
                    i1 = CByte(j(0) + j(1))
                    sTemp = sTemp & ChrW((i1 _
                     Xor Asc((Mask & Mask).Chars(i))) - LenAccount)

                Next
                ' The trailing length characters are read against their names: the last is the
                ' account length, the one before it the password length plus one, and the one
                ' before that the profile length. For the nine-character example, lengths 2, 3 and
                ' 1 give account "ab" from position 1, password "xy" from 4, profile "p" from 6
                ' and flag "1" at 3.
                LenProfile = Asc(Right$(sTemp, 1))
                Key = Asc(Mid$(sTemp, Len(sTemp) - 1, 1))
                LenAccount = Asc(Mid$(sTemp, Len(sTemp) - 2, 1))
                aRes(0) = Mid$(sTemp, 1, LenProfile)
                aRes(1) = Mid$(sTemp, LenProfile + Key + 1, LenAccount)
                aRes(2) = Mid$(sTemp, LenProfile + 2, Key - 1)
                aRes(3) = Mid$(sTemp, LenProfile + 1, 1)

            Catch ex As Exception
            End Try
            UnmaskCredentials = aRes
        End If
    End Function
    ''' <summary>
    ''' Shows the settings dialog modally and returns its DialogResult; the form is disposed before
    ''' the theming scope ends.
    ''' </summary>
    Function ShowSettings()
        Using th As New Connect.EnableThemingInScope(True)
            Dim settings As New frmSettings
            ShowSettings = settings.ShowDialog()
            settings.Dispose()
        End Using


    End Function


    ''' <summary>
    ''' Replaces T with a space and cuts everything from the first dot, so "yyyy-mm-ddThh:mm:ss.fff"
    ''' becomes "yyyy-mm-dd hh:mm:ss". strDate is ByRef, so the caller's string changes too.
    ''' </summary>
    Public Function FromSQLDate(ByRef strDate As String) As String
        strDate = Replace(strDate, "T", " ")
        Dim iPos As Integer
        iPos = InStr(1, strDate, ".")
        ' InStr returns 0 when there is no dot, which VB treats as False, so the string is left as
        ' it is.
        If iPos Then _
        strDate = Left(strDate, iPos - 1)
        FromSQLDate = strDate
    End Function
    ''' <summary>
    ''' Asks the helper web service about this assembly's major and minor version. It returns the
    ''' service's non-empty answer only when the user agrees to download, and an empty value after
    ''' "no updates", a refusal, or an error that is shown to the user.
    ''' </summary>
    Public Function CheckUpdates() As String
        On Error GoTo Err_
        Dim wsRSAHelper As New clsws_RSAHelper
        CheckUpdates = wsRSAHelper.wsm_CheckUpdate(My.Application.Info.Version.Major, _
            My.Application.Info.Version.Minor)
        If String.IsNullOrEmpty(CheckUpdates) Then
            MessageBox.Show("No updates available.", "Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Function
        End If
        If MessageBox.Show("New version of Dalrorex Bridge Plug-in for Microsoft Office is available. Would you like to download it?", _
            "Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
            CheckUpdates = Nothing
            Exit Function
        End If
Exit_:
        Exit Function
Err_:
        MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Resume Exit_
    End Function

    ''' <summary>
    ''' Updates the first custom property with that name on the named (or, when empty, active)
    ''' workbook, or adds a new string property not linked to content. WorkbookName is ByRef and
    ''' receives the active workbook's name when empty.
    ''' </summary>
    Sub SetExcelWorkbookProperty(ByRef WorkbookName As String, ByRef PropertyName As String, ByRef PropertyValue As String)

        If String.IsNullOrEmpty(WorkbookName) Then
            WorkbookName = ExcelApp.ActiveWorkbook.Name
        End If

        Dim i As Integer

        With ExcelApp.Workbooks(WorkbookName)
            ' CustomDocumentProperties is indexed from 1.
            For i = 1 To .CustomDocumentProperties.Count
                If ExcelApp.Workbooks(WorkbookName).CustomDocumentProperties(i).Name = PropertyName Then
                    ExcelApp.Workbooks(WorkbookName).CustomDocumentProperties(i).value = PropertyValue
                    Exit Sub

                End If

            Next i
        End With

        ExcelApp.Workbooks(WorkbookName).CustomDocumentProperties.Add(PropertyName, False, MsoDocProperties.msoPropertyTypeString, PropertyValue)
    End Sub

    ''' <summary>
    ''' Scans the workbook's custom properties the same way as SetExcelWorkbookProperty and returns
    ''' DefaultValue when no name matches.
    ''' </summary>
    Function GetExcelWorkbookProperty(ByRef WorkbookName As String, ByRef PropertyName As String, Optional ByRef DefaultValue As String = Nothing) As String
        If String.IsNullOrEmpty(WorkbookName) Then
            WorkbookName = ExcelApp.ActiveWorkbook.Name
        End If


        Dim i As Integer
        With ExcelApp.Workbooks(WorkbookName)
            For i = 1 To .CustomDocumentProperties.Count
                If ExcelApp.Workbooks(WorkbookName).CustomDocumentProperties(i).Name = PropertyName Then
                    GetExcelWorkbookProperty = ExcelApp.Workbooks(WorkbookName).CustomDocumentProperties(i).value
                    Exit Function
                End If
            Next i
        End With
        GetExcelWorkbookProperty = DefaultValue
    End Function

    ''' <summary>
    ''' Makes one authenticated web API call for the current database or workbook and returns
    ''' whether it succeeded. The profile comes from the cache, or from the stored credentials when
    ''' the cache has no password, and a profile with an account is written back to the cache.
    ''' callType 1 lists objects into res1, 2 selects strDalrorexObject filtered on pk_id = '0' into
    ''' res2, 3 reads its table design into res3, and 4 selects its data into res2.
    ''' </summary>
    Function CallProxy(ByRef IsAccess As Boolean, ByVal callType As Byte, ByRef bIsView As Boolean, ByRef res1() As Object, ByRef res2 As String, _
ByRef res3() As String, Optional ByRef strDalrorexObject As String = "", Optional ByRef strTableName As String = "", Optional ByRef strWorkbookName As String = "", Optional ByVal strViewFieldsList As String = "") As Boolean
        CallProxy = False
        Dim wsDalrorexAPI As New clsws_DalrorexBridgeAPI
        Dim cProfile As CachedProfile

        cProfile = GetCachedProfile(IsAccess, strWorkbookName)
        If cProfile.Password = "" Then cProfile = GetDbCredentials(strWorkbookName)
        If cProfile.AccountID <> "" Then SetCachedProfile(IsAccess, cProfile, strWorkbookName)
Retry_:
        ' LoginWorkbookName is set before the login dialog opens; after it closes, the profile is
        ' read from the cache again.
        If cProfile.Password = "" Then
            LoginWorkbookName = strWorkbookName
            Using th As New Connect.EnableThemingInScope(True)
                Dim login As New frmLogin
                login.ShowDialog()
                login.Dispose()
            End Using

            If bLoginCancelled Then Exit Function
            cProfile = GetCachedProfile(IsAccess, strWorkbookName)
        End If
        ' From here on, errors do not jump; each web call leaves its error in Err, which is
        ' examined after the Select.
        On Error Resume Next
        strWS_URL = cProfile.WSDL

        Select Case callType
            Case 1
                res1 = wsDalrorexAPI.wsm_ListObjects(cProfile.AccountID, cProfile.Profile, cProfile.Password)
            Case 2
                res2 = wsDalrorexAPI.wsm_SelectDataXML(cProfile.AccountID, cProfile.Profile, cProfile.Password, strDalrorexObject, True, "", "convert(nvarchar,pk_id)='0'", "", True, False, True, False)
            Case 3
                res3 = wsDalrorexAPI.wsm_GetTableDesignRaw(cProfile.AccountID, cProfile.Profile, cProfile.Password, strDalrorexObject)
            Case 4
                If bIsView Then
                    ' IIf evaluates both arguments, so PrepareSelectFieldsList runs even when res3
                    ' is Nothing; its own Catch then returns an empty string.
                    res2 = wsDalrorexAPI.wsm_SelectDataXML(cProfile.AccountID, cProfile.Profile, cProfile.Password, strDalrorexObject, bIsView, IIf(strViewFieldsList Is Nothing, "", strViewFieldsList), "", "", False, False, True, False)
                Else
                    res2 = wsDalrorexAPI.wsm_SelectDataXML(cProfile.AccountID, cProfile.Profile, cProfile.Password, strDalrorexObject, bIsView, IIf(res3 Is Nothing, "", PrepareSelectFieldsList(res3)), "", "", False, False, True, False)
                End If
        End Select
        ' An error with number vbObjectError and source "Login" clears the password and goes back
        ' to Retry_, which shows the login dialog again.
        If Err.Number = vbObjectError And Err.Source = "Login" Then
            cProfile.Password = ""
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo Retry_
        End If
        ' Errors from source "WSDLReader" are reported as a connection failure, and other errors
        ' show their own description; for callType 4 both messages name strTableName.
        If Err.Number <> 0 Then
            If Err.Source <> "WSDLReader" Then
                If callType = 4 Then
                    MessageBox.Show("Microsoft " & IIf(IsAccess, "Access", "Excel") & " had the following error when refreshing """ & strTableName & """: " & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
                MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            If callType = 4 Then
                MessageBox.Show("Microsoft " & IIf(IsAccess, "Access", "Excel") & " had the following error when refreshing """ & strTableName & """: " & vbCrLf & "Cannot connect to Dalrorex Bridge server.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Cannot connect to Dalrorex Bridge server.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Function
        End If
        ' Only a successful call saves the profile, which also creates the document's GUID
        ' property if it is missing.
        CallProxy = True
        SaveCredentials(cProfile, strWorkbookName)
    End Function
    ''' <summary>
    ''' Builds the column list for a data select from table design rows of the form "name,type,...".
    ''' The list always starts with PK_ID, skips columns whose type is password in any case and
    ''' brackets the rest. Example: {"Name,text", "Code,Password"} gives "PK_ID, [Name]". An empty
    ''' first row returns just "PK_ID", while a row without a comma or a Nothing array throws and
    ''' yields an empty string.
    ''' </summary>
    Function PrepareSelectFieldsList(ByRef aColumns() As String) As String

        Try
            Dim res1() As String
            Dim strColName As String
            Dim sRes As New System.Text.StringBuilder
            sRes.Append("PK_ID")
            If aColumns(0) = "" Then GoTo Connect_
            For i As Integer = LBound(aColumns) To UBound(aColumns)
                res1 = Split(aColumns(i), ",")
                strColName = res1(0)
                Select Case LCase(res1(1))
                    Case "password" : GoTo SkipCurr

                End Select
                strColName = String.Format("[{0}]", strColName)
                sRes.Append(", ")
                sRes.Append(strColName)
SkipCurr:
            Next i
Connect_:
            PrepareSelectFieldsList = sRes.ToString()
        Catch ex As Exception
            PrepareSelectFieldsList = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Clears Password and AllowSavePassword in the cache entry of the active database or workbook,
    ''' then saves the profile so the registry value is rewritten without the password. The cache is
    ''' updated only while that host is connected, and SaveCredentials runs whether or not a
    ''' password was cached.
    ''' </summary>
    Sub MakeLogout(ByRef IsAccess As Boolean)
        Dim cProfile As CachedProfile
        cProfile = GetCachedProfile(IsAccess, "")
        If cProfile.Password <> "" Then
            cProfile.AllowSavePassword = False
            cProfile.Password = ""
            If (IsAccess And bAccessConnected) Or _
            (Not IsAccess And bExcelConnected) Then _
            SetCachedProfile(IsAccess, cProfile, "")
        End If
        If IsAccess And bAccessConnected Then _
        SaveCredentials(cProfile)
        If Not IsAccess And bExcelConnected Then _
        SaveCredentials(cProfile, ExcelApp.ActiveWorkbook.Name)
    End Sub

End Module
