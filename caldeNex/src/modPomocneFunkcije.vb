Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip

Imports System.Security.Cryptography
Imports System.Text

Module modPomocneFunkcije

#Region " GLOBALS "
  ''' <summary>
  ''' Main reads the "Multi" value from this per-user key.
  ''' </summary>
  Friend gRegistryName As String = "Software\e-Line\" & My.Application.Info.ProductName
  Friend gRegistryNameEDI As String = "Software\e-Line\LineWin\"
  ''' <summary>
  ''' GetTempPath already ends with a separator and a backslash is appended, so callers can add file
  ''' names directly.
  ''' </summary>
  Friend gTempFolder As String = Path.GetTempPath() & "LineWin\"
  ''' <summary>
  ''' Chat history and EKIInfo.log are written here; if the folder does not exist those writes throw
  ''' inside their Try blocks and are lost.
  ''' </summary>
  Friend gMyDocFolder As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\LineWin\"

  ''' <summary>
  ''' Every encrypt and decrypt hashes this with MD5 into the 16-byte TripleDES key, so changing it
  ''' makes earlier ciphertext undecryptable.
  ''' </summary>
  Private SecretKey As String = "YOUR_SECRET_KEY"
  ''' <summary>
  ''' Shared mutable IV: the one-argument overloads reset it to a fixed string, the IV overload of
  ''' EncryptString overwrites it with random characters. Its UTF-8 form must be exactly 8 bytes,
  ''' the TripleDES block size.
  ''' </summary>
  Private SecretIV As String = "Mashalla"

    ''' <summary>
    ''' Alphabet for random IVs; every character is ASCII, so eight picks always give the 8 bytes
    ''' TripleDES needs.
    ''' </summary>
    Private nizDozvoljenihKaraktera As String = "qA0wB2tC5gD=8eI9cFW13n4Z6/7bRXEyz"
#End Region

  ''' <summary>
  ''' RandomInt excludes its upper bound, so the result lies in 11111..999998; each call first
  ''' blocks for 31 ms.
  ''' </summary>
  Friend Function NewInt() As Integer
    Threading.Thread.Sleep(31)
    Return RandomInt(11111, 999999)
  End Function

  Friend Function GetFirmaUri(ByVal Servis As String) As String
    'vraca uri firme
    Return "https://www.vendor.example/bl/" & Servis & ".svc"
  End Function

  ''' <summary>
  ''' The service name is appended directly, so OSNOVNIURI must end with a separator; Servis "Auth"
  ''' gives OSNOVNIURI followed by "Auth.svc".
  ''' </summary>
  Friend Function GetManagementURI(ByVal Servis As String) As String
    'vraca startni uri
    Return OSNOVNIURI & Servis & ".svc"
  End Function

  ''' <summary>
  ''' Copies the stream from its current position into a temp Export.zip, extracts every entry into
  ''' the temp folder under its bare file name, then loads only the last extracted file as XML. An
  ''' archive with no entries leaves UnzipedFile empty and ReadXml throws.
  ''' </summary>
  Friend Function UnZip_MemoryStream(ByVal MS As System.IO.MemoryStream) As DataSet
    Dim UnzipedFile As String = ""
    Dim temp As String = Path.GetTempPath() & "\Export.zip"
    Dim size As Integer = 2048
    ' VB array bounds are inclusive, so this buffer holds 2049 bytes; the reads use data2.Length,
    ' not size.
    Dim data2(2048) As Byte
    Dim fs As FileStream = File.Create(temp)


    size = MS.Read(data2, 0, data2.Length)
    Do While (size > 0)
      fs.Write(data2, 0, size)
      size = MS.Read(data2, 0, data2.Length)
    Loop
    fs.Flush()
    fs.Close()
    ' The caller's stream is disposed here and cannot be reused.
    MS.Dispose()
    Dim s As New ZipInputStream(New FileStream(temp, FileMode.Open))
    Dim entry As ZipEntry = s.GetNextEntry()
    Dim FajlIme As String

    Do Until entry Is Nothing
      ' Directory parts are dropped, so entries with the same name in different folders overwrite
      ' each other and the later one wins.
      FajlIme = System.IO.Path.GetFileName(entry.Name)
      UnzipedFile = System.IO.Path.GetTempPath() & FajlIme

      Try
        If File.Exists(UnzipedFile) Then
          ' Clearing attributes lets a read-only leftover be deleted; if deletion still fails the
          ' error is ignored and File.Create below throws instead.
          File.SetAttributes(UnzipedFile, FileAttributes.Normal)
          File.Delete(UnzipedFile)
        End If
      Catch ex As Exception
      End Try
      fs = File.Create(UnzipedFile)
      size = s.Read(data2, 0, data2.Length)
      Do While (size > 0)
        fs.Write(data2, 0, size)
        size = s.Read(data2, 0, data2.Length)
      Loop
      fs.Flush()
      fs.Close()
      entry = s.GetNextEntry()
    Loop
    s.Close()
    s.Dispose()

    Dim DsBL1 As DataSet = New DataSet
    DsBL1.ReadXml(UnzipedFile)
    Return DsBL1
  End Function

  Friend Sub ErrorMessage(err_msg As String)
    MsgBox(err_msg, MsgBoxStyle.Critical, String.Format("lorneTra EKI - {0}", "Greška"))
  End Sub

  Friend Sub WarningMessage(err_msg As String)
    MsgBox(err_msg, MsgBoxStyle.Exclamation, String.Format("lorneTra EKI - {0}", "Upozorenje"))
  End Sub

  Friend Sub OKMessage(err_msg As String)
    MsgBox(err_msg, MsgBoxStyle.Information, String.Format("lorneTra EKI - {0}", "Potvrda"))
  End Sub

  ''' <summary>
  ''' Writes the message to Poruka.txt in the temp folder and opens it in Notepad. If an old
  ''' Poruka.txt cannot be deleted, a new AdminError_ file named with nNow is used instead.
  ''' </summary>
  Friend Sub MyNotePad(Poruka As String)
    'nema vise prekidanja linija radi desifriranja

    Dim input As String = Poruka
    Dim datoteka As String

    datoteka = Path.GetTempPath() & "Poruka.txt"
    ' FileOpen, PrintLine and FileClose share this VB file number.
    Dim FBrojPoruka As Integer = FreeFile()

    If IO.File.Exists(datoteka) Then
      Try
        IO.File.Delete(datoteka)
      Catch ex As Exception
        datoteka = Path.GetTempPath() & "AdminError_" & nNow() & ".txt"
      End Try
    End If


    Try
      FileOpen(FBrojPoruka, datoteka, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
    Catch ex As Exception
      MsgBox("Could not make Poruka file in Temp folder")
      Exit Sub
    End Try
    PrintLine(FBrojPoruka, input)
    FileClose(FBrojPoruka)
    System.Threading.Thread.Sleep(100)

    Dim proc As New System.Diagnostics.Process()
    Try
      proc.StartInfo.FileName = "notepad"
      proc.StartInfo.Arguments = datoteka
      proc.Start()
    Catch ex As Exception
      MsgBox("Poruka file created in temp folder but Could not be opened.")
    Finally
      ' Close and Dispose release only this Process object; the started Notepad keeps running.
      proc.Close()
      proc.Dispose()
    End Try

  End Sub

  ''' <summary>
  ''' Each part is unpadded, so day 5, month 3, hour 9, minute 7 and second 3 give
  ''' "5_3_&lt;year&gt;_9_7_3"; Now is read six times, so a second boundary can mix values.
  ''' </summary>
  Friend Function nNow() As String
    Dim ret As String = DateAndTime.Day(Now) & "_" & DateAndTime.Month(Now) & "_" & DateAndTime.Year(Now) & "_" _
                        & DateAndTime.Hour(Now) & "_" & DateAndTime.Minute(Now) & "_" & DateAndTime.Second(Now)
    Return ret
  End Function

  ''' <summary>
  ''' TripleDES-CBC with the MD5-derived key and fixed IV, default padding, output in Base64; pair
  ''' it with the one-argument DecryptString. Empty input becomes "n/a": its 3 bytes pad to one
  ''' 8-byte block, which encodes as 12 Base64 characters, and decrypting gives back "n/a", not "".
  ''' </summary>
  Friend Function EncryptString(ByVal InputString As String) As String
    If InputString = "" Then
      InputString = "n/a"
    End If

    ' The IV overload may have left a random value in the shared SecretIV, so it is reset before
    ' use.
    SecretIV = "Mashalla"
    Dim dataToEncrypt() As Byte

    Dim des As New TripleDESCryptoServiceProvider
    dataToEncrypt = System.Text.UTF8Encoding.UTF8.GetBytes(InputString)

    Dim byteIV() As Byte = UTF8Encoding.UTF8.GetBytes(SecretIV)

    Dim md5 As New MD5CryptoServiceProvider
    des.Key = md5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(SecretKey))
    des.IV = byteIV
    des.Mode = CipherMode.CBC

    Dim ms As New IO.MemoryStream
    Dim encStream As New CryptoStream(ms, des.CreateEncryptor, CryptoStreamMode.Write)
    encStream.Write(dataToEncrypt, 0, dataToEncrypt.Length)
    ' FlushFinalBlock writes the padded last block; without it the final bytes would be missing
    ' from ms.
    encStream.FlushFinalBlock()
    encStream.Close()


    Dim buffer() As Byte = ms.ToArray()
    ms.Close()

    Return (Convert.ToBase64String(buffer))


  End Function

  ''' <summary>
  ''' Same cipher, but the IV is eight random alphabet characters returned through GenerisaniIV; the
  ''' caller must keep that string and pass it to DecryptString(input, iv). The 97 ms sleep per
  ''' character makes each call take at least about 776 ms, and SecretIV is left holding this IV.
  ''' </summary>
  Friend Function EncryptString(ByVal InputString As String, ByRef GenerisaniIV As String) As String
      If InputString = "" Then
          InputString = "n/a"
      End If
      SecretIV = String.Empty
      For i As Integer = 0 To 7
          ' RandomInt excludes its upper bound, so the index runs from 0 to Length - 2.
          SecretIV &= nizDozvoljenihKaraktera.Substring(RandomInt(0, nizDozvoljenihKaraktera.Length - 1), 1)
          System.Threading.Thread.Sleep(97)
      Next
      GenerisaniIV = SecretIV
      Dim dataToEncrypt() As Byte

      Dim des As New TripleDESCryptoServiceProvider
      dataToEncrypt = System.Text.UTF8Encoding.UTF8.GetBytes(InputString)

      Dim byteIV() As Byte = UTF8Encoding.UTF8.GetBytes(SecretIV)

      Dim md5 As New MD5CryptoServiceProvider
      des.Key = md5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(SecretKey))
      des.IV = byteIV
      des.Mode = CipherMode.CBC

      Dim ms As New IO.MemoryStream
      Dim encStream As New CryptoStream(ms, des.CreateEncryptor, CryptoStreamMode.Write)
      encStream.Write(dataToEncrypt, 0, dataToEncrypt.Length)
      encStream.FlushFinalBlock()
      encStream.Close()


      Dim buffer() As Byte = ms.ToArray()
      ms.Close()

      Return (Convert.ToBase64String(buffer))
  End Function

  ''' <summary>
  ''' prosljedjeniIV must be the exact 8-character string that EncryptString returned. Bad Base64, a
  ''' wrong IV length or a wrong key raise an exception that is shown in a message box, and "" is
  ''' returned; encryption never yields an empty plaintext because empty input becomes "n/a".
  ''' </summary>
  Friend Function DecryptString(ByVal InputString As String, ByVal prosljedjeniIV As String) As String
    Try
      'decription key is same as Encription key
      'because its Symetric Encription

      Dim des As New TripleDESCryptoServiceProvider
      Dim md5 As New MD5CryptoServiceProvider

      Dim byteIV() As Byte = UTF8Encoding.UTF8.GetBytes(prosljedjeniIV)

      des.Key = md5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(SecretKey))
      des.IV = byteIV
      des.Mode = CipherMode.CBC

      Dim dataToDecrypt() As Byte = Convert.FromBase64String(InputString.Trim)

      Dim ms As New IO.MemoryStream(dataToDecrypt)
      Dim decStream As New CryptoStream(ms, des.CreateDecryptor, CryptoStreamMode.Read)

      ' StreamReader defaults to UTF-8, matching the encoding used when encrypting.
      Dim sr As New IO.StreamReader(decStream)

      Dim RString As String = sr.ReadToEnd()

      sr.Close()
      decStream.Close()
      ms.Close()

      Return RString

    Catch ex As Exception
      MsgBox(ex.ToString)
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Counterpart of the one-argument EncryptString: it resets the shared IV to the fixed value, and
  ''' any failure quietly returns "".
  ''' </summary>
  Friend Function DecryptString(ByVal InputString As String) As String
    Try
      'decription key is same as Encription key
      'because its Symetric Encription

      SecretIV = "Mashalla"
      Dim des As New TripleDESCryptoServiceProvider
      Dim md5 As New MD5CryptoServiceProvider

      Dim byteIV() As Byte = UTF8Encoding.UTF8.GetBytes(SecretIV)

      des.Key = md5.ComputeHash(System.Text.UTF8Encoding.UTF8.GetBytes(SecretKey))
      des.IV = byteIV
      des.Mode = CipherMode.CBC

      Dim dataToDecrypt() As Byte = Convert.FromBase64String(InputString.Trim)

      Dim ms As New IO.MemoryStream(dataToDecrypt)
      Dim decStream As New CryptoStream(ms, des.CreateDecryptor, CryptoStreamMode.Read)

      Dim sr As New IO.StreamReader(decStream)

      Dim RString As String = sr.ReadToEnd()

      sr.Close()
      decStream.Close()
      ms.Close()

      Return RString

    Catch ex As Exception
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Turns four cryptographic random bytes into a UInt32, takes it modulo (max - min) and adds min,
  ''' giving min..max-1; min 11111, max 999999 and a raw value of 100 give 11211. CLng keeps the
  ''' subtraction from overflowing, and max &lt;= min returns min.
  ''' </summary>
  Private Function RandomInt(ByVal min As Integer, ByVal max As Integer) As Integer
    If max <= min Then Return min
    Dim bajtovi(3) As Byte
    Using rng As New RNGCryptoServiceProvider()
      rng.GetBytes(bajtovi)
    End Using
    Return CInt(min + (BitConverter.ToUInt32(bajtovi, 0) Mod (CLng(max) - min)))
  End Function


  Friend Function IsValidEmail(ByRef AddressString As String) As Boolean
      Dim Pos As Int16
      Dim AdString As String ' The String version of the address

      IsValidEmail = False
      AdString = Trim(AddressString)

      If Len(AdString) = 0 Then Exit Function
      ' There must be one @ symbol, but not at the start
      Pos = InStr(AdString, "@")
      If Pos <= 1 Then Exit Function

      ' There must be only one @ symbol
      If InStr(Pos + 1, AdString, "@") <> 0 Then Exit Function

      IsValidEmail = True
  End Function


  ''' <summary>
  ''' Appends one line to a monthly file in gMyDocFolder named contact + year + two-digit month +
  ''' ".txt"; offline messages get an "Offline-" prefix before the sender, and any I/O error is
  ''' ignored.
  ''' </summary>
  Friend Sub ZabiljeziIstorijuChatPoruka(ByVal Kontakt As String, ByVal Poruka As String, ByVal JeLiOffLine As Boolean, ByVal KoSaljePoruku As String)
    Try
      Dim mjesec As String = DateAndTime.Month(Now)
      ' Padding month 3 to "03" keeps the file names the same length.
      If mjesec.Length = 1 Then
        mjesec = "0" & mjesec
      End If
      Dim Period As String = DateAndTime.Year(Now) & mjesec
      Dim FajlImeZaPoruke As String = Kontakt
      FajlImeZaPoruke &= Period & ".txt"
      Dim writer As New IO.StreamWriter(gMyDocFolder & FajlImeZaPoruke, True) 'u dokumente
      If JeLiOffLine Then
        writer.WriteLine(Now & "|Offline-" & KoSaljePoruku & ": " & Poruka)
      Else
        writer.WriteLine(Now & "|" & KoSaljePoruku & ": " & Poruka)
      End If
      writer.Flush()
      writer.Close()
      writer.Dispose()

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Appends a delimited block to Errors.log beside the executable; failures are swallowed so
  ''' logging never raises.
  ''' </summary>
  Friend Sub ErrorLog(ByVal ProcedureName As String, ByVal Description As String)
    Try
      Dim errLogWriter As IO.StreamWriter
      errLogWriter = New IO.StreamWriter(My.Application.Info.DirectoryPath & "\" & "Errors.log", True)
      errLogWriter.WriteLine("***************************************************")
      errLogWriter.WriteLine("Datum greske: " & Now())
      errLogWriter.WriteLine("Procedura: " & ProcedureName)
      errLogWriter.WriteLine("Opis: " & Description)
      errLogWriter.WriteLine("---------------------------------------------------")
      errLogWriter.Close()

    Catch
      ' error logging shoud be blind.
    End Try
  End Sub

  ''' <summary>
  ''' Same block format as ErrorLog, but written to EKIInfo.log in gMyDocFolder.
  ''' </summary>
  Friend Sub ErrorLogMyDoc(ByVal Procedura As String, ByVal Poruka As String)
    Try
      Dim errLogWriter As IO.StreamWriter
      errLogWriter = New IO.StreamWriter(gMyDocFolder & "EKIInfo.log", True)
      errLogWriter.WriteLine("***************************************************")
      errLogWriter.WriteLine("Datum greske: " & Now())
      errLogWriter.WriteLine("Procedura: " & Procedura)
      errLogWriter.WriteLine("Opis: " & Poruka)
      errLogWriter.WriteLine("---------------------------------------------------")
      errLogWriter.Close()

    Catch
      ' error logging shoud be blind.
    End Try
  End Sub

  ''' <summary>
  ''' Sizes the dialog from text lengths, shows it modally and sets gYesNo to 0 only for No; any
  ''' other way of closing, including the window's close button, counts as 1.
  ''' </summary>
  Friend Sub ShowYesNo(Optional ByVal Tekst1 As String = "", Optional ByVal Tekst2 As String = "", Optional ByVal Title As String = "Line.System")
    fYesNo = New YesNoForm
    fYesNo.Label1.Text = Tekst1
    fYesNo.Label2.Text = Tekst2
    fYesNo.Text = Title

    ' Length 0 gives height 140, 1 to 50 gives 200, and any longer text matches Case Is > -1,
    ' giving 204 with a 56-pixel label.
    Select Case Tekst2.Length
      Case 0
        fYesNo.Height = 140
      Case Is <= 50
        fYesNo.Height = 200
      Case Is > -1
        fYesNo.Height = 204
        fYesNo.Label2.Height = 56
      Case Else
        fYesNo.Height = 220
        fYesNo.Label2.Height = 72
    End Select

    ' Up to 135 characters keeps the designer width; longer text matches Case Is > -1 and gets
    ' width 464.
    Select Case Tekst1.Length
      Case Is <= 135 'koliko stane u red
      Case Is > -1
        fYesNo.Width = 464
      Case Else
        fYesNo.Width = 624
    End Select

    fYesNo.ShowDialog()

    If fYesNo.DialogResult = DialogResult.No Then
      gYesNo = 0
    Else
      gYesNo = 1
    End If

    fYesNo.Dispose()

  End Sub

  Friend Function VerzijaOSa() As String
    Dim result As String = String.Empty

    ' Pointer size shows the bitness of the running process: 8 bytes gives "x64", 4 bytes gives
    ' "".
    If IntPtr.Size = 8 Then
      result = "x64"
    ElseIf IntPtr.Size = 4 Then
      result = String.Empty
    End If
    Return result
  End Function

  Friend Sub DebugThreadID(ByVal Tekst As String)
  End Sub

#Region "Managing Nulls"
  ''' <summary>
  ''' DBNull and Nothing both become ""; anything else uses ToString.
  ''' </summary>
  Friend Function NullToPrazno(ByVal Ulaz As Object) As String
    Dim Rezultat As String = ""
    If IsDBNull(Ulaz) Then
      Rezultat = ""
    ElseIf Ulaz Is Nothing Then
      Rezultat = ""
    Else
      Rezultat = Ulaz.ToString
    End If
    Return Rezultat
  End Function

  ''' <summary>
  ''' DBNull gives 0, since Nothing for Decimal is 0; CType also turns Nothing into 0, while
  ''' non-numeric text throws.
  ''' </summary>
  Friend Function NullToNula(ByVal Vrijednost As Object) As Decimal
    Dim result As Decimal = Nothing
    If IsDBNull(Vrijednost) Then
      result = Nothing
    Else
      result = CType(Vrijednost, Decimal)
    End If
    Return result
  End Function

  ''' <summary>
  ''' DBNull and non-numeric input give 0; numeric values outside the Int16 range throw
  ''' OverflowException.
  ''' </summary>
  Friend Function NullToInt16(ByVal Vrijednost As Object) As Int16
    Dim result As Int16 = Nothing
    If IsDBNull(Vrijednost) Then
      result = Nothing
    ElseIf IsNumeric(Vrijednost) Then
      result = CType(Vrijednost, Int16)
    Else
      result = Nothing
    End If
    Return result
  End Function

  ''' <summary>
  ''' There is no IsNumeric check here, so non-numeric text throws InvalidCastException instead of
  ''' giving 0.
  ''' </summary>
  Friend Function NullToInt32(ByVal Vrijednost As Object) As Int32
    Dim result As Int32 = Nothing
    If IsDBNull(Vrijednost) Then
      result = Nothing
    Else
      result = CType(Vrijednost, Int32)
    End If
    Return result
  End Function
#End Region

End Module
