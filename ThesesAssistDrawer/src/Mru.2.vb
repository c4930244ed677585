' Stores the data held in mruXElem as encrypted XML text in a file, and reads it back, including
' the newest copy left in a sibling folder. MruSave turns the element tree into text, encrypts it
' and overwrites the file, and MruLoad reverses those steps. GetPrevMru goes up to the parent of
' the current file's folder and picks the most recently created data file among its subfolders,
' then decrypts and parses it. RetrieveUserTScaptions then copies from that earlier data the
' captions of the template setups that follow the fixed leading ones. Encrypt and Decrypt must
' keep identical parameters, or files written before cannot be read.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports System.Xml.XPath

Partial Public Class Mru
#Region "属性"
#End Region

#Region "方法"

#Region "加密过程"
    ''' <summary>
    ''' Reverses Encrypt; if any value here is changed without the same change in Encrypt, or the
    ''' reverse, existing data files no longer decrypt.
    ''' </summary>
    Private Function Decrypt(ByVal cipherText As String) As String
        'Encrypt with the same PhraseWord used for encryption:
        Dim PhraseWord As String = "PASSPHRASE_PLACEHOLDER"
        'Encrypt with the same SaltValue used for encryption:
        Dim SaltValue As String = "SALT_PLACEHOLDER"
        'Encrypt with the same HashAlgorithm used for encryption:
        Dim HashAlgorithm As Integer = 1
        'Encrypt with the same initial vector used for encryption:
        Dim InitVector As String = "IV_PLACEHOLDER16"
        'Encrypt with the same keysize used for encryption:
        Dim Keysize As Integer = 256
        'Decrypt
        Dim strPlainText As String = RijndaelSimple.Decrypt(cipherText, _
            PhraseWord, _
            SaltValue, _
            HashAlgorithm, _
            InitVector, _
            Keysize)
        Return strPlainText
    End Function
    ''' <summary>
    ''' The returned cipher text is what MruSave writes to disk and what MruLoad and GetPrevMru
    ''' later pass to Decrypt.
    ''' </summary>
    Private Function Encrypt(ByVal plainText As String) As String
        'Use any Passphrase you want
        Dim PhraseWord As String = "PASSPHRASE_PLACEHOLDER"
        'Use any Salt value you want
        Dim SaltValue As String = "SALT_PLACEHOLDER"
        'Use MD5 or SHA1 hash algorithms (valid values)
        Dim HashAlgorithm As Integer = 1
        'Initialization Vector: must be 16 bytes
        Dim InitVector As String = "IV_PLACEHOLDER16"
        '128, 192, and 256 are valid values
        Dim Keysize As Integer = 256

        Dim strCipherText As String = RijndaelSimple.Encrypt(plainText, _
            PhraseWord, SaltValue, HashAlgorithm, _
            InitVector, _
            Keysize)
        Return strCipherText
    End Function
#End Region

#Region "存储和读取过程"
    Private Sub MruSave(ByVal mruXPath As String)
        ' mruXElem must already be set, since the whole tree is serialized from it.
        Dim mruStr As String = mruXElem.ToString
        Dim mruDatStr As String = Encrypt(mruStr)

        ' False overwrites rather than appends; appended cipher text would not decrypt as one
        ' block.
        Using writer As New StreamWriter(mruXPath, False, Encoding.UTF8)
            writer.Write(mruDatStr)
        End Using

    End Sub
    Private Sub MruLoad(ByVal mruXPath As String)
        Dim mruDatStr As String
        Dim mruStr As String

        Using sr As StreamReader = New StreamReader(mruXPath, Encoding.UTF8)
            mruDatStr = sr.ReadToEnd
        End Using
        ' mruXElem is replaced only after reading, decrypting and parsing all succeed; any failure
        ' throws and leaves the old tree in place.
        mruStr = Decrypt(mruDatStr)
        mruXElem = XElement.Parse(mruStr)
    End Sub
    Private Function GetTheNewestDatFilePath(ByVal baseDir As String) As String
        ' Only files created after this baseline count; if no subfolder holds a qualifying file,
        ' an empty path is returned.
        Dim curNewestDatCreationTime As Date = New Date(2000, 1, 1)
        Dim theNewestDatFilePath As String = ""

        Dim di As New DirectoryInfo(baseDir)
        Dim datFilePath As String
        Dim datOldFilePath As String
        Dim datOldestFilePath As String
        Dim datFpti As FileInfo
        Dim datOldFpti As FileInfo
        Dim datOldestFpti As FileInfo

        Dim sodi() As DirectoryInfo
        sodi = di.GetDirectories()
        For Each sodi_i As DirectoryInfo In sodi
            datFilePath = Path.Combine(sodi_i.FullName, "mru_tad.xdat") '带时态的版
            datOldFilePath = Path.Combine(sodi_i.FullName, "mru_tad.dat") '经典的版
            datOldestFilePath = Path.Combine(sodi_i.FullName, "mru.dat") '改名前为初版
            ' Each folder yields at most one candidate, checked in this order of names, so an
            ' older-named file is ignored whenever a newer-named one exists in that folder, even
            ' if it was created later.
            If File.Exists(datFilePath) Then
                datFpti = New FileInfo(datFilePath)
                ' Strictly greater, so on equal creation times the folder met first in
                ' GetDirectories order wins.
                If datFpti.CreationTime.CompareTo(curNewestDatCreationTime) > 0 Then
                    curNewestDatCreationTime = datFpti.CreationTime
                    theNewestDatFilePath = datFilePath
                End If
                Continue For
            ElseIf File.Exists(datOldFilePath) Then
                datOldFpti = New FileInfo(datOldFilePath)
                If datOldFpti.CreationTime.CompareTo(curNewestDatCreationTime) > 0 Then
                    curNewestDatCreationTime = datOldFpti.CreationTime
                    theNewestDatFilePath = datOldFilePath
                End If
                Continue For
            ElseIf File.Exists(datOldestFilePath) Then
                datOldestFpti = New FileInfo(datOldestFilePath)
                If datOldestFpti.CreationTime.CompareTo(curNewestDatCreationTime) > 0 Then
                    curNewestDatCreationTime = datOldestFpti.CreationTime
                    theNewestDatFilePath = datOldestFilePath
                End If
                Continue For
            End If
        Next

        Return theNewestDatFilePath
    End Function
    Private Function GetPrevMruXPath(ByVal mruXPath As String) As String
        Dim prevMruXPath As String
        Dim fi As New FileInfo(mruXPath)

        ' For base\v2\mru_tad.xdat, cd is v2 and pd is base, so all subfolders of base are
        ' scanned, including v2 itself.
        Dim cd As New DirectoryInfo(fi.DirectoryName)
        Dim pd As DirectoryInfo = cd.Parent

        Dim grandFa As String = pd.FullName

        prevMruXPath = GetTheNewestDatFilePath(grandFa)

        Return prevMruXPath
    End Function
    Private Function GetPrevMru(ByVal mruXPath As String) As XElement
        Dim prevMruXPath As String = GetPrevMruXPath(mruXPath)
        ' Callers get Nothing when no earlier data file is found and must check for it.
        If prevMruXPath = "" Then Return Nothing
        Dim prevMru As XElement

        Dim prevMruDatStr As String
        Dim prevMruStr As String

        ' Same read, decrypt and parse steps as MruLoad, but the result is returned and mruXElem
        ' is left untouched.
        Using reader As New StreamReader(prevMruXPath, Encoding.UTF8)
            prevMruDatStr = reader.ReadToEnd()
        End Using
        prevMruStr = Decrypt(prevMruDatStr)
        prevMru = XElement.Parse(prevMruStr)

        Return prevMru
    End Function
#End Region

    Private Sub RetrieveUserTScaptions(ByVal prevMru As XElement)
        Dim enthesesTSnum As Integer
        ' The number of leading setups to skip depends on enVersion: 2 when it is set, otherwise
        ' 4.
        If Global.ThesesAssistDrawer.MainForm.enVersion Then
            enthesesTSnum = 2
        Else
            enthesesTSnum = 4
        End If

        Dim tsCount As Integer = 0
        ' With enVersion False and six setups, only the captions of the fifth and sixth are added;
        ' userTScaptions is appended to and is never cleared here.
        For Each elem2 As XElement In prevMru.Element("ThesisTemplateSetups").Elements()
            If tsCount >= enthesesTSnum Then
                userTScaptions.Add(elem2.Attribute("Caption").Value)
            End If
            tsCount += 1
        Next
    End Sub
#End Region

End Class
