''' <summary>
''' Files, licence, updates and the name lookups the main form calls.
''' </summary>
Public Module FileStore

    ''' <summary>
    ''' The folder on the update server that holds ONE.zip, the version it offers (version.txt) and
    ''' that version's release notes (releasenotes.txt).
    ''' </summary>
    Friend Const UpdateFolder As String = "http://www.update-host.example/Update/"

    ''' <summary>
    ''' A .one file starts with this header and a 16-byte salt; the AES key and IV come from the
    ''' passphrase and that salt, and the encrypted working file follows.
    ''' </summary>
    Private Const CipherHeader As String = "ONE1"
    Private Const CipherPassphrase As String = "ONE"

#Region "Licence"

    ''' <summary>
    ''' The licence file, where CheckLicenseOnLoad looks for it.
    ''' </summary>
    Friend Function LicensePath() As String
        Dim dataPath As String = Application.UserAppDataPath
        Return dataPath.Substring(0, dataPath.LastIndexOf(ResourceStrings.LookupString(1961124929))) & ResourceStrings.LookupString(1961124921) & Application.ProductName & ResourceStrings.LookupString(1961124905)
    End Function

    ''' <summary>
    ''' True only when the licence file exists and the licence server accepts its key; False
    ''' starts the trial mode.
    ''' </summary>
    Public Function wk() As Boolean
        Try
            Return IO.File.Exists(LicensePath()) AndAlso LicenseServer.Validate(IO.File.ReadAllText(LicensePath()).Trim())
        Catch
            Return False
        End Try
    End Function

    Public Sub OpenLocalLicense()
        If LicenseServer.Validate(IO.File.ReadAllText(LicensePath()).Trim()) Then
            AppData.IsInitialized = True
            AppData.IsDebug = False
        Else
            MsgBox("De licentiesleutel in " & LicensePath() & " is geweigerd.", MsgBoxStyle.Exclamation, "Licentie")
        End If
    End Sub

#End Region

#Region "Working files"

    ''' <summary>
    ''' Removes the working files an earlier run left in the temp folder: the untitled projects of
    ''' CreateNewFile and the opened copies of OpenONEFile.
    ''' </summary>
    Public Sub RemoveLeftoverWorkingFiles()
        For Each pattern As String In {"OneNaamloos*", ResourceStrings.LookupString(1961117324) & "*"}
            For Each leftover As String In IO.Directory.GetFiles(IO.Path.GetTempPath(), pattern)
                Try
                    IO.File.Delete(leftover)
                Catch
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Gives the program its connection; it stays closed until a working file is opened.
    ''' </summary>
    Public Sub CreateConnection()
        AppData.Database = New Data.SQLite.SQLiteConnection()
    End Sub

    Private Function CipherFor(ByVal salt As Byte()) As Security.Cryptography.Aes
        Dim cipher As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
        Using derive As New Security.Cryptography.Rfc2898DeriveBytes(CipherPassphrase, salt, 1000)
            cipher.Key = derive.GetBytes(32)
            cipher.IV = derive.GetBytes(16)
        End Using
        Return cipher
    End Function

    ''' <summary>
    ''' Writes the encrypted copy of the working file to target.
    ''' </summary>
    Public Sub EncryptFile(ByVal source As IO.FileInfo, ByVal target As String)
        Dim salt(15) As Byte
        Using random As New Security.Cryptography.RNGCryptoServiceProvider()
            random.GetBytes(salt)
        End Using
        Using output As New IO.FileStream(target, IO.FileMode.Create), cipher As Security.Cryptography.Aes = CipherFor(salt)
            output.Write(Text.Encoding.ASCII.GetBytes(CipherHeader), 0, CipherHeader.Length)
            output.Write(salt, 0, salt.Length)
            Using crypto As New Security.Cryptography.CryptoStream(output, cipher.CreateEncryptor(), Security.Cryptography.CryptoStreamMode.Write), input As IO.FileStream = source.OpenRead()
                input.CopyTo(crypto)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Decrypts a .one file into AppData.TempPath. A file that is not one throws.
    ''' </summary>
    Public Sub DecryptFile(ByVal source As IO.FileInfo)
        Dim header(CipherHeader.Length - 1) As Byte
        Dim salt(15) As Byte
        Using input As IO.FileStream = source.OpenRead()
            If input.Read(header, 0, header.Length) <> header.Length OrElse Text.Encoding.ASCII.GetString(header) <> CipherHeader OrElse input.Read(salt, 0, salt.Length) <> salt.Length Then
                Throw New IO.InvalidDataException(source.FullName)
            End If
            Using cipher As Security.Cryptography.Aes = CipherFor(salt), crypto As New Security.Cryptography.CryptoStream(input, cipher.CreateDecryptor(), Security.Cryptography.CryptoStreamMode.Read), output As New IO.FileStream(AppData.TempPath, IO.FileMode.Create)
                crypto.CopyTo(output)
            End Using
        End Using
    End Sub

#End Region

#Region "Lookups"

    ''' <summary>
    ''' Index of the attribute with that name, -1 if none.
    ''' </summary>
    Public Function GetAttributeIndex(ByVal name As String) As Integer
        Return AppData.Pages.FindIndex(Function(page) page.GetName() = name)
    End Function

    ''' <summary>
    ''' Index of the rule with that name, -1 if none.
    ''' </summary>
    Public Function GetRuleIndex(ByVal name As String) As Integer
        Return AppData.ClassRules.FindIndex(Function(rule) rule.GetRuleName() = name)
    End Function

    ''' <summary>
    ''' One entry per rule line that names the attribute: the rule and the line's number.
    ''' </summary>
    Public Function GetUsedAttributes(ByVal attributeName As String) As List(Of String)
        Return RuleLinesWhere(Function(line) line.GetAttributeName() = attributeName)
    End Function

    ''' <summary>
    ''' One entry per rule line that names this value of the attribute.
    ''' </summary>
    Public Function GetUsedValues(ByVal attributeName As String, ByVal valueName As String) As List(Of String)
        Return RuleLinesWhere(Function(line) line.GetAttributeName() = attributeName AndAlso line.GetValueName() = valueName)
    End Function

    Private Function RuleLinesWhere(ByVal uses As Func(Of ClassRuleLines, Boolean)) As List(Of String)
        Dim users As New List(Of String)
        For Each rule As ClassRules In AppData.ClassRules
            For lineIndex As Integer = 0 To rule.GetNumberOfRuleLines() - 1
                If uses(rule.GetRuleLine(lineIndex)) Then
                    users.Add(rule.GetRuleName() & " : " & (lineIndex + 1).ToString())
                End If
            Next
        Next
        Return users
    End Function

    ''' <summary>
    ''' The rule's action as the rules grid shows it.
    ''' </summary>
    Public Function GetActionName(ByVal index As Integer) As String
        Select Case AppData.ClassRules(index).GetAction()
            Case 1
                Return ResourceStrings.LookupString(1961116757)
            Case 0
                Return ResourceStrings.LookupString(1961116738)
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' The rule's lines as the condition GenerateRuleData puts after its WHERE. Each line compares
    ''' the result column of its value, named as GenerateRuleData names cell columns (key 1961121312
    ''' and the value's place counted over all attributes' values), with 1.
    ''' </summary>
    Public Function GetRuleCondition(ByVal index As Integer) As String
        Dim condition As String = String.Empty
        Dim rule As ClassRules = AppData.ClassRules(index)
        For lineIndex As Integer = 0 To rule.GetNumberOfRuleLines() - 1
            With rule.GetRuleLine(lineIndex)
                condition &= String.Format("{0} {1}{2} {3} 1 {4} {5} ", .GetOpenBracket(), ResourceStrings.LookupString(1961121312), ValueColumn(.GetAttributeName(), .GetValueName()), .GetCompareOp(), .GetClosedBracket(), .GetAndOrOp())
            End With
        Next
        Return condition
    End Function

    Private Function ValueColumn(ByVal attributeName As String, ByVal valueName As String) As Integer
        Dim column As Integer = 0
        For pageIndex As Integer = 0 To AppData.Mode - 1
            If AppData.Pages(pageIndex).GetName() = attributeName Then
                Return column + AppData.Pages(pageIndex).GetValueIndex(valueName)
            End If
            column += AppData.Pages(pageIndex).GetValueCount()
        Next
        Return -1
    End Function

#End Region

    Public Function EscapeSql(ByVal text As String) As String
        Return text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' A random row number from first to last, both included.
    ''' </summary>
    Public Function PickRowInRange(ByVal first As Integer, ByVal last As Integer) As Integer
        Return AppData.RandomSource.Next(first, last + 1)
    End Function

    ''' <summary>
    ''' Removes the filter pickers above the result grid.
    ''' </summary>
    Public Sub ClearResultFilters()
        My.Forms.FrmMain.removeFilterBlocks()
    End Sub

    ''' <summary>
    ''' The newer version the update server offers, empty when it offers none newer than this one,
    ''' and the value of key 1961111351 when it cannot be asked.
    ''' </summary>
    Public Function UpdatesAvailable() As String
        Dim offered As String
        Try
            Using client As New Net.WebClient()
                offered = client.DownloadString(UpdateFolder & "version.txt").Trim()
            End Using
            If New Version(offered) > My.Application.Info.Version Then
                Return offered
            End If
        Catch
            Return ResourceStrings.LookupString(1961111351)
        End Try
        Return String.Empty
    End Function

End Module
