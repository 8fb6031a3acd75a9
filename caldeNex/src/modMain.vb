''' <summary>
''' Startup and shared state: Main reads the per-user registry value "Multi" under gRegistryName
''' and, when it is "0" or cannot be read, refuses to start if another process with the same
''' executable name is running. It then stops WinForms from installing its synchronization context,
''' enables visual styles and runs MainForm. The module also holds state shared with other code:
''' login fields, the yes/no answer that ShowYesNo writes, and service URIs read from settings.
''' </summary>
Module modMain

  '1 ZA DA 
  '0 ZA NE
  Friend gYesNo As Int16
  ''' <summary>
  ''' ShowYesNo puts a new YesNoForm here on each call and disposes it once gYesNo is set, so the
  ''' reference is not usable after that call returns.
  ''' </summary>
  Friend fYesNo As YesNoForm

  Friend gUserName As String = String.Empty
  Friend gPassword As String = String.Empty
  Friend gFirma As String = String.Empty

  Friend ReadOnly OSNOVNIURI As String = My.Settings.OSNOVNIURI
  Friend Const INSTALLURI As String = "https://download.vendor.example/lorneTra/"
  Friend URISLIKICE As String = My.Settings.URISLIKICE_DEFAULT
  Friend URISLIKICE_DEFAULT As String = My.Settings.URISLIKICE_DEFAULT
  Friend URISLIKICE_NAMECHEAP As String = My.Settings.URISLIKICE_NAMECHEAP
  Friend Const OSNOVNIURIHTTPS As String = "https://www.vendor.example/ba/"


  Friend Const BASEURI As String = "https://www.vendor.example/"
  Friend ReadOnly CHATURI As String = My.Settings.CHATURI 'server gdje se nalazi chat servis

  Friend Const NEMACHATSERVERA As Integer = -2146233087
  Friend Const MAXBROJPOKUSAJAREKURZIJE As Short = 7

  Sub Main()

    Dim sMULTIkorisnickaTrenutniStatus As String = "0"

    Try
      ' CreateSubKey opens the key or creates it, so a missing key yields a Nothing value rather
      ' than an exception; any registry failure also ends in "0", which turns the single-instance
      ' check on.
      Dim vrijednost As Object = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(gRegistryName).GetValue("Multi")
      If vrijednost IsNot Nothing Then
        sMULTIkorisnickaTrenutniStatus = vrijednost.ToString()
      Else
        sMULTIkorisnickaTrenutniStatus = "0"
      End If
    Catch ex As Exception
      sMULTIkorisnickaTrenutniStatus = "0"
    End Try

    ' Only the exact string "0" enables the check; any other stored value, such as "1", lets
    ' several copies run.
    If sMULTIkorisnickaTrenutniStatus = "0" Then
      'MULTIkorisnicka je isključena
      If F_PrevInstance() Then
        MsgBox("EKI je već upaljen ili je ostao u memoriji")
        ' No message loop is running yet, so End is what ends the process before MainForm is
        ' created.
        Application.Exit()
        End
      End If
    End If

    ' Under Mono, a synchronous WCF call made on the UI thread can wait for a continuation posted
    ' back to that same thread; without the WinForms context it completes on the thread pool.
    WindowsFormsSynchronizationContext.AutoInstall = False
    Application.EnableVisualStyles()
    Application.Run(MainForm)

  End Sub

  Private Function PrevInstance() As Boolean
    Try
      ' UBound greater than 0 means at least two processes share this process name, the current
      ' one included.
      If UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
        PrevInstance = True
      Else
        PrevInstance = False
      End If
    Catch ex As Exception
      PrevInstance = False
      Exit Function
    End Try
  End Function

  Private Function F_PrevInstance() As Boolean
    Try
    ' The count includes this process, so more than one match means another copy is running; any
    ' failure, for example when MainModule cannot be read, returns False and startup goes on.
    If System.Diagnostics.Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(System.Diagnostics.Process.GetCurrentProcess().MainModule.ModuleName.ToString)).Length > 1 Then
        F_PrevInstance = True
      Else
        F_PrevInstance = False
      End If
    Catch ex As Exception
      F_PrevInstance = False
      Exit Function
    End Try

  End Function


End Module
