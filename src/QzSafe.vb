' Runs a desktop console for an installed monitoring service, a manual keyword scan of a chosen
' folder tree, and a set of one-click Windows hardening steps. On load it requires the service
' named by sct_qzsafe, reads the keyword list from the codes.dat database into keysarr, and
' restores settings and the monitored-folder list from QzSafe.ini. A timer then keeps the start
' and stop buttons in step with the service state. Hardening steps are built as '#'-separated
' command strings and passed to strCmdName, which runs them as a hidden batch file and waits for
' it to finish. The scan counts eligible files with GetAllFile to size the progress bar, then
' SearchAllFile reads each eligible file and backs up (optionally) and deletes any file containing
' a keyword, logging through WriteLog.
Imports System.Data.OleDb
Imports System.ServiceProcess
Public Class QzSafe
    ''' <summary>
    ''' Raw keyword string from GetKeyStr, with records joined by "&amp;mykeysplit". The start and
    ''' scan buttons refuse to run while it is empty, which also protects keysarr from being read
    ''' before it is built.
    ''' </summary>
    Dim keystr As String
    ''' <summary>
    ''' Keywords split out of keystr in QzSafe_Load. It stays unassigned when keystr is empty, so
    ''' any code that loops over it must sit behind the keystr check.
    ''' </summary>
    Dim keysarr() As String
    ''' <summary>
    ''' Every INI read and write in this form goes through this one instance, and always against
    ''' QzSafe.ini in the startup folder under section WebSafe.
    ''' </summary>
    Dim inicontrl As New CIniAccess
    ''' <summary>
    ''' Shared by both scan passes: GetAllFile uses it as the running count of eligible files, and
    ''' SafeBut_Click copies it into the progress bar maximum and then resets it to zero.
    ''' </summary>
    Dim searchfileNum As Long
    ''' <summary>
    ''' Set True when a scan starts and False by the stop branch of SafeBut_Click. SearchAllFile
    ''' checks it on entry to each folder.
    ''' </summary>
    Dim nowSearch As Boolean = False
    ''' <summary>
    ''' Whole-disk monitoring flag, mirrored between the INI key AllDisk and chk_AllDisk.
    ''' </summary>
    Dim AllDisk As Boolean
    ''' <summary>
    ''' Largest file size, in bytes, that either scan pass will consider. A stored value of zero is
    ''' replaced by 1024000 the first time a filtered file is checked.
    ''' </summary>
    Dim maxfileSize As Long
    ''' <summary>
    ''' Class-level loop counter used by the loops in QzSafe_Load, btn_addmca_Click and
    ''' btn_delmca_Click. Methods that declare their own local i do not touch it.
    ''' </summary>
    Dim i As Integer
#Region "命令部分"

    Private Function Boo_DirExist(ByVal Str_Path As String) As Boolean '判断文件夹是否存在
        Return System.IO.Directory.Exists(Str_Path)
    End Function
    ''' <summary>
    ''' Used by QzSafe_Load to confirm that cmd.exe exists before the settings are loaded.
    ''' </summary>
    Private Function Boo_FileExist(ByVal Str_File As String) As Boolean '判断文件是否存在
        Return System.IO.File.Exists(Str_File)
    End Function

#End Region

    ''' <summary>
    ''' Turns a '#'-separated command string into a batch file with one command per line, runs it
    ''' hidden, waits for it to exit, and deletes it. A command can therefore never contain '#'
    ''' itself. Because each call rewrites the same do.bat, calls must not overlap.
    ''' </summary>
    Private Sub strCmdName(ByVal strCmd As String)

        ' The second argument False truncates any leftover do.bat. Encoding.Default writes in the
        ' system ANSI code page, which is the encoding cmd reads batch files in.
        Dim sw As New System.IO.StreamWriter(Application.StartupPath + "\dat\do.bat", False, System.Text.Encoding.Default)
        ' InStr returns a 1-based position, so any nonzero result converts to True here. A string
        ' with no '#' becomes a one-line batch file.
        If InStr(strCmd, "#") Then
            Dim str() As String = Split(strCmd, "#")
            Dim i As Integer
            For i = 0 To UBound(str)
                sw.WriteLine(str(i))
                ' Keeps the window responsive while lines are written. Each event processed here
                ' runs before the batch file has been executed.
                Application.DoEvents()
            Next
        Else
            sw.WriteLine(strCmd)
        End If
        sw.Close()
        ' Wait is True, so the UI thread blocks until the batch process exits. This means the file
        ' can be deleted on the next line.
        Shell(Application.StartupPath & "\dat\do.bat", vbHide, True)
        System.IO.File.Delete(Application.StartupPath + "\dat\do.bat")
    End Sub
    Private Sub QzSafe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the service the console has nothing to control, so End terminates the whole
        ' application instead of only closing the form.
        If Not chkService(sct_qzsafe.ServiceName) Then
            MsgBox("对不起，您还未安装监控服务，请执行程序目录下的install.bat安装服务。")
            End
        End If
        ' Starts polling the service status; see tim_cheServiceState_Tick.
        tim_cheServiceState.Enabled = True
        ' GetKeyStr opens dat\codes.dat immediately, so the database must already be present at
        ' startup.
        keystr = GetKeyStr()
        If keystr = "" Then
            MsgBox("您还未添加关键字，禁止使用WEB防火墙功能")
        Else
            '查询成功添加到数组，分割符为"&mykeysplit"
            If InStr(keystr, "&mykeysplit") Then
                ' For example, "abc&mykeysplitdef" becomes {"abc", "def"}.
                keysarr = Split(keystr, "&mykeysplit")
            Else
                ' With no separator, a one-element array holds the whole string as the only
                ' keyword.
                ReDim Preserve keysarr(0)
                keysarr(0) = keystr
            End If
        End If
        ' The column is added here and again after every lstV.Clear in btn_delmca_Click, because
        ' Clear removes columns as well as items.
        lstV.Columns.Add("监控目录", 160, HorizontalAlignment.Center)

        ' GetValue returns Nothing when the key or value is missing, and the port box is then left
        ' empty.
        Dim rdpPort As String = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\Wds\rdpwd\Tds\tcp", "PortNumber", Nothing)
        T_Port.Text = rdpPort
        ' Creates the dat folder that strCmdName writes do.bat into.
        If Not System.IO.Directory.Exists(Application.StartupPath + "\dat") Then
            System.IO.Directory.CreateDirectory(Application.StartupPath + "\dat")
        End If
        xitonganquanjindu.Visible = False
        Dim str As String = Environment.SystemDirectory
        ' Exit Sub skips all of the INI loading below, so filter, size, folder list and checkboxes
        ' keep their designer defaults when cmd.exe is missing.
        If Boo_FileExist(str + "\cmd.exe") = False Then
            MsgBox("对不起，系统需要cmd.exe文件才能操作")
            Exit Sub
        End If
        ' CDbl parses the INI text, and the Long field then holds the result rounded to a whole
        ' number.
        maxfileSize = CDbl(inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "fileSize")) '取得允许最大文件大小，单位为B
        txt_macSize.Text = maxfileSize
        TextFilter.Text = inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "Filter")
        ' The INI holds "True" or "False", which VB converts to Boolean on assignment.
        AllDisk = inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "AllDisk")
        Dim LV As String
        LV = inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "lstV")
        If LV <> "" Then
            Dim arr() As String
            ' The folder list is one INI value joined with "||". For example, "D:\a||E:\b" gives
            ' two rows, and a value with no separator gives one.
            If LV.IndexOf("||") >= 0 Then
                arr = Split(LV, "||")
            Else
                ReDim Preserve arr(0)
                arr(0) = LV
            End If
            For i = 0 To UBound(arr)
                Dim li As New ListViewItem(arr(i))
                lstV.Items.Add(li)
            Next
        End If
        ' Assigning a different value raises chk_AllDisk_CheckedChanged, which writes AllDisk back
        ' to the INI and shows the empty-list prompt itself. The same setup is then repeated
        ' below.
        chk_AllDisk.Checked = AllDisk
        If chk_AllDisk.Checked Then
            lstV.Enabled = False
            btn_addmca.Enabled = False
            btn_delmca.Enabled = False
        Else
            lstV.Enabled = True
            btn_addmca.Enabled = True
            btn_delmca.Enabled = True
            If LV = "" Then
                MsgBox("提示，您已取消全盘监控，请选择要监控的文件夹。")
            End If
        End If
        ' Only the exact text "True" checks the box; any other value, including a missing key,
        ' leaves it unchecked. Setting Checked also raises CheSafe_Log_CheckedChanged, which
        ' writes the value back.
        If inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "WriteLog") = "True" Then
            CheSafe_Log.Checked = True
        Else
            CheSafe_Log.Checked = False
        End If
        If inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "BackFile") = "True" Then
            CheBack.Checked = True
        Else
            CheBack.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the checked hardening steps one after another, in a fixed order, each as one strCmdName
    ''' call. Each call blocks until its batch finishes, so the labels and progress bar only repaint
    ''' when the form next processes messages.
    ''' </summary>
    Private Sub butsyssafe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butsyssafe.Click

        ' Fourteen steps, one per checkbox set by CheAll. The progress bar advances once for every
        ' step, whether its box is checked or not.
        Dim allnum As Integer = 14
        Dim strCmd As String = ""
        xitonganquanjindu.Visible = True
        PbarSys.Maximum = allnum
        PbarSys.Value = 0
        xitonganquanjindu.Text = "0%"
        '/////防Windows“粘置键”漏洞
        If CheSet.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在设置防Windows""粘置键""漏洞..."

            ' "echo y|" answers the cacls confirmation prompt. With /E the entry for Everyone is
            ' edited into the existing ACL rather than replacing it.
            strCmd += "echo y|cacls %SystemRoot%\system32\sethc.exe /D Everyone /E#"
            strCmd += "echo y|cacls %SystemRoot%\ServicePackFiles\i386\sethc.exe /D Everyone /E"
            strCmdName(strCmd)
        End If
        ' The percentage is rounded to whole numbers; after 3 of 14 steps, 3 / 14 * 100 = 21.43
        ' shows as "21%".
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"

        '/////禁用重命名方式加载启动项
        If cheStopRun.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在设置禁用重命名方式加载启动项"
            ' Quotes are doubled inside the VB literal so that the key path, which contains a
            ' space, reaches reg.exe as one quoted argument.
            strCmd = "reg delete ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Session Manager"" /v PendingFileRenameOperations /f"
            strCmdName(strCmd)
        End If

        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '防止ARP欺骗攻击
        If chearp.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在设置防ARP欺骗漏洞..."

            ' Without /E, "/g" replaces the file's whole ACL, leaving full control for only system
            ' and administrators. /c lets cacls continue past errors.
            strCmd += "echo y|cacls %SystemRoot%\npptools.dll /c /g system:f administrators:f#"
            ' Marks the file read-only, system and hidden after its ACL is set.
            strCmd += "attrib.exe +R +S +H %SystemRoot%\npptools.dll#"

            strCmd += "echo y|cacls %SystemRoot%\packet.dll /c /g system:f administrators:f#"
            strCmd += "attrib.exe +R +S +H %SystemRoot%\packet.dll#"

            strCmd += "echo y|cacls %SystemRoot%\pthreadVC.dll /c /g system:f administrators:f#"
            strCmd += "attrib.exe +R +S +H %SystemRoot%\pthreadVC.dll#"

            strCmd += "echo y|cacls %SystemRoot%\pthreadVC.dll /c /g system:f administrators:f#"
            strCmd += "attrib.exe +R +S +H %SystemRoot%\pthreadVC.dll#"

            strCmd += "echo y|cacls %SystemRoot%\wpcap.dll /c /g system:f administrators:f#"
            strCmd += "attrib.exe +R +S +H %SystemRoot%\wpcap.dll#"

            strCmd += "echo y|cacls %SystemRoot%\npf.sys /c /g system:f administrators:f#"
            strCmd += "attrib.exe +R +S +H %SystemRoot%\npf.sys#"

            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '禁止WEB查看系统用户和IIS站点列表
        If cheActive.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：禁止WEB查看系统用户和IIS站点列表..."
            ' A single command with no '#', so strCmdName writes a one-line batch file.
            strCmd = "echo y|cacls %SystemRoot%\system32\activeds.tlb /c /g system:f administrators:f"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '关闭445端口，禁用集群管理
        If che445.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在关闭445端口..."
            ' Sets SMBDeviceEnabled to 0 under NetBT Parameters.
            strCmdName("reg add ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\NetBT\Parameters"" /v SMBDeviceEnabled /t REG_DWORD /d ""00000000"" /f")
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '去除欢乐时光威胁
        If Chehappy.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在设置防止欢乐时光威胁..."
            ' Both registry keys are deleted with /f, which skips reg.exe's confirmation prompt.
            strCmd = "reg delete HKCR\CLSID\{06290BD5-48AA-11D2-8432-006008C3FBFC} /f#"
            strCmd += "reg delete HKCR\Scriptlet.TypeLib /f"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '设置禁止系统自动启动管理共享
        If CheAdmin.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在设置禁止系统自动启动管理共享..."
            ' AutoShareWks is set to 0 here, and the next step does the same with AutoShareServer
            ' under the same key.
            strCmd = "reg add ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\lanmanserver\Parameters"" /v AutoShareWks /t REG_DWORD /d ""00000000"" /f"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '设置禁止系统自动启动服务器共享
        If ChServ.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在设置禁止系统自动启动服务器共享..."
            strCmd = "reg add ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Services\lanmanserver\Parameters"" /v AutoShareServer /t REG_DWORD /d ""00000000"" /f"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '禁止IPC$空连接
        If cheipc.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在禁止IPC$空连接..."
            ' Sets RestrictAnonymous to 1 under the LSA key.
            strCmdName("reg add ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\LSA"" /v RestrictAnonymous /t REG_DWORD /d ""00000001"" /f")
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '处理系统危险组件权限
        If chesys.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在处理系统危险组件权限..."

            ' Each entry replaces the ACL of one system tool or library with full control for
            ' system and administrators only. Paths that do not exist make cacls fail for that
            ' line, and the batch carries on with the next line.
            strCmd += "echo y|cacls %SystemRoot%\system32\cmd.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\ServicePackFiles\i386\cmd.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\cacls.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\ServicePackFiles\i386\cacls.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\Shell.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\ServicePackFiles\i386\Shell.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\boot.ini /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\AUTOEXEC.BAT /c /g system:f administrators:f#"
            strCmd += "echo y|cacls ""%SystemDrive%\Program Files\Internet Explorer\iexplore.exe"" /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\net.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\net1.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\ftp.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\netstat.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\regedit.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\secedit.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\gpresult.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\gpupdate.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\at.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\format.com /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\logoff.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\shutdown.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\telnet.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\wscript.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\doskey.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\help.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\ipconfig.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\nbtstat.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\print.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\xcopy.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\edit.com /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\regedt32.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\reg.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\register.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\replace.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\nwscript.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\share.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\ping.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\ipsec6.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\netsh.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\debug.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\route.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\tracert.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\powercfg.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\nslookup.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\arp.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\rsh.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\netdde.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\mshta.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\mountvol.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\tftp.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\setx.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\find.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\finger.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\where.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\regsvr32.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\sc.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\shadow.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\runas.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\wshom.ocx /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\wshext.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\shell32.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\zipfldr.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%/PCHealth/HelpCtr/Binaries/msconfig.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%/notepad.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\winhelp.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\winhlp32.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\edlin.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\posix.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\atsvc.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\qbasic.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\runonce.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\syskey.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\cscript.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\qbasic.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\qbasic.exe /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\System32\qbasic.exe /c /g system:f administrators:f#"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '禁止dump file的产生和删除现有MEMORY.DMP文件
        If Chedump.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在禁止dump file的产生和删除现有MEMORY.DMP文件..."
            ' Turns off crash dumps first. The attrib line then clears the attributes that would
            ' block del.
            strCmd = "reg add ""HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\CrashControl"" /v CrashDumpEnabled /t REG_DWORD  /d 00000000 /f#"
            strCmd += "attrib %SystemRoot%\MEMORY.DMP -s -r -h#"
            strCmd += "del %SystemRoot%\MEMORY.DMP /s /q /f"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '除C盘Windows下的所有的危险文件夹
        If CheIISP.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在除C盘Windows下的所有的危险文件夹..."
            ' For each of the three folders, the order is: clear attributes, delete the files,
            ' then remove the folder tree with rd /s /q.
            strCmd += "attrib %SystemRoot%/Web/printers -s -r -h#"
            strCmd += "del %SystemRoot%\Web\printers\*.* /s /q /f#"
            strCmd += "rd %SystemRoot%\Web\printers /s /q#"
            strCmd += "attrib %SystemRoot%\Help\iisHelp -s -r -h#"
            strCmd += "del %SystemRoot%\Help\iisHelp\*.* /s /q /f#"
            strCmd += "rd %SystemRoot%\Help\iisHelp /s /q#"
            strCmd += "attrib %SystemRoot%\system32\inetsrv\iisadmpwd -s -r -h#"
            strCmd += "del %SystemRoot%\system32\inetsrv\iisadmpwd\*.* /s /q /f#"
            strCmd += "rd %SystemRoot%\system32\inetsrv\iisadmpwd /s /q"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '防提升权限udf.dll的hack
        If cheUDF.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：设置UDF.DLL防提权..."
            ' The mysql service is stopped before the udf.dll files are replaced and is started
            ' again as the last line of the same batch.
            strCmd += "net stop mysql#"
            strCmd += "del %SystemRoot%\system32\udf.dll /A/F/Q#"
            strCmd += "del %SystemRoot%\udf.dll /A/F/Q#"
            strCmd += "del %SystemRoot%\temp\udf.dll /A/F/Q#"
            ' Redirecting a dir listing creates a plain file at each udf.dll path. The following
            ' attrib and cacls lines then lock those files down.
            strCmd += "dir %SystemRoot%\system32\com > %SystemRoot%\system32\udf.dll#"
            strCmd += "dir %SystemRoot%\system32\com > %SystemRoot%\udf.dll#"
            strCmd += "dir %SystemRoot%\system32\com > %SystemRoot%\temp\udf.dll#"
            strCmd += "attrib +R +S +H %SystemRoot%\system32\udf.dll#"
            strCmd += "attrib +R +S +H %SystemRoot%\udf.dll#"
            strCmd += "attrib +R +S +H %SystemRoot%\temp\udf.dll#"
            strCmd += "echo y|cacls %SystemRoot%\system32\udf.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\udf.dll /c /g system:f administrators:f#"
            strCmd += "echo y|cacls %SystemRoot%\temp\udf.dll /c /g system:f administrators:f#"
            strCmd += "net start mysql"
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        '设置各磁盘只留管理员、系统组完全控制权限
        If cheSata.Checked Then
            strCmd = ""
            labsys.Text = "当前操作：正在处理各磁盘权限..."


            ' The local i hides the class field of the same name for the rest of this block.
            Dim ive() As System.IO.DriveInfo = System.IO.DriveInfo.GetDrives '循环各磁盘修改文件夹权限
            ' Local counter for the drive loop; the class field i is left unchanged.
            Dim i As Integer
            For i = 0 To UBound(ive)
                '“A:\”是软驱，不建议修改权限。
                If ive(i).Name <> "A:\" Then
                    ' Without /E this replaces each drive root's ACL with full control for system
                    ' and administrators.
                    strCmd += "echo y|cacls " + ive(i).Name + " /c /g system:f administrators:f#"
                End If
            Next
            '单独处理All Users文件夹权限
            strCmd += "echo y|cacls """ + Replace(Environment.SystemDirectory, "windows\system32", "Documents and Settings\All Users", 1, -1, CompareMethod.Text) + """ /c /g system:f administrators:f#"
            ' Drops the final '#', so the split in strCmdName does not produce an empty last line.
            strCmd = Strings.Left(strCmd, strCmd.Length - 1)
            strCmdName(strCmd)
        End If
        PbarSys.Value = PbarSys.Value + 1
        xitonganquanjindu.Text = FormatNumber(PbarSys.Value / PbarSys.Maximum * 100, 0, TriState.True) + "%"
        ' The bar's label is hidden again only after all fourteen steps have run.
        xitonganquanjindu.Visible = False
        labsys.Text = "系统安全设置已完成。"

    End Sub

    ''' <summary>
    ''' Copies the master box onto all fourteen step boxes, in both directions; unchecking it clears
    ''' every step.
    ''' </summary>
    Private Sub CheAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheAll.CheckedChanged

        If CheAll.Checked = True Then
            CheSet.Checked = True
            cheStopRun.Checked = True
            chearp.Checked = True
            cheActive.Checked = True
            che445.Checked = True
            Chehappy.Checked = True
            CheAdmin.Checked = True
            ChServ.Checked = True
            cheipc.Checked = True
            chesys.Checked = True
            Chedump.Checked = True
            CheIISP.Checked = True
            cheSata.Checked = True
            cheUDF.Checked = True
        Else
            CheSet.Checked = False
            cheStopRun.Checked = False
            chearp.Checked = False
            cheActive.Checked = False
            che445.Checked = False
            Chehappy.Checked = False
            CheAdmin.Checked = False
            ChServ.Checked = False
            cheipc.Checked = False
            chesys.Checked = False
            Chedump.Checked = False
            CheIISP.Checked = False
            cheSata.Checked = False
            cheUDF.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Appends one line to a log file named after today's date. The file name joins year, month and
    ''' day without padding, so month 1 day 15 and month 11 day 5 share the same file. The Log
    ''' folder is not created here and must already exist.
    ''' </summary>
    Public Sub WriteLog(ByVal Msg As String)
        Dim timeStr As String
        ' The time parts are not zero-padded either; 9 hours, 5 minutes and 3 seconds give
        ' "9:5:3".
        timeStr = Date.Now.Hour.ToString & ":" & Date.Now.Minute.ToString & ":" & Date.Now.Second.ToString & "        "
        Msg = timeStr & Msg & Environment.NewLine
        Dim sw As System.IO.StreamWriter = New _
        System.IO.StreamWriter(Application.StartupPath & "\Log\" & Date.Today.Year.ToString() & Date.Today.Month.ToString() & Date.Today.Day.ToString() & ".log", True)
        sw.Write(Msg)
        sw.Flush()
        sw.Close()
    End Sub

    ''' <summary>
    ''' Deletes a file and logs the result instead of raising an error. A missing file and a failed
    ''' delete each get their own log message.
    ''' </summary>
    Public Sub delfile(ByVal filepath As String)
        If System.IO.File.Exists(filepath) = False Then
            WriteLog("删除文件：" & filepath & "，失败，找不到文件。")
            Exit Sub
        End If
        Try
            System.IO.File.Delete(filepath)
            WriteLog("删除文件：" & filepath)
        Catch ex As Exception
            WriteLog("删除文件：" & filepath & "，失败，可能文件正在使用中。")
        End Try
    End Sub
    ''' <summary>
    ''' Copies with overwrite, so an existing backup at topath is replaced. Failures are logged,
    ''' never raised.
    ''' </summary>
    Public Sub copyfile(ByVal filepath As String, ByVal topath As String)
        If System.IO.File.Exists(filepath) = False Then
            WriteLog("复制文件：" & filepath & "，失败，找不到文件。")
            Exit Sub
        End If
        Try
            System.IO.File.Copy(filepath, topath, True)
            WriteLog("复制文件：" & filepath & "，目标：" & topath)
        Catch ex As Exception
            WriteLog("复制文件：" & filepath & "，失败，目标：" & topath & "，可能目标位置不存在。")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the whole text of a file with line breaks removed, or "0" when the file is missing
    ''' or cannot be opened.
    ''' </summary>
    Public Function getTxtString(ByVal mFileName As String) As String
        If System.IO.File.Exists(mFileName) = False Then
            Return "0"
        End If
        Dim strTemp, strTextLine As String
        Try
            ' Uses the fixed VB file number 1. A second open of number 1 before FileClose would
            ' fail and end up in the catch below.
            FileOpen(1, mFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Catch ex As Exception
            Return "0"
        End Try
        '使用Shared打开文件以读写文件
        strTemp = ""
        ' LineInput strips line terminators, so lines are joined end to end. A keyword can
        ' therefore match across what was a line break in the file.
        Do While EOF(1) = False
            strTextLine = LineInput(1) '把文件读到变量中
            strTemp = strTemp & strTextLine
        Loop
        FileClose(1) '关闭文件
        Return strTemp '返回结果
    End Function
    ''' <summary>
    ''' Reads every keycodes value from table keys in the Jet database and returns them joined by
    ''' "&amp;mykeysplit", or "" when the table is empty.
    ''' </summary>
    Public Function GetKeyStr() As String
        Dim Sqlstr As String
        Dim connstr As String
        Dim findcmd As OleDbCommand
        Dim dr As OleDbDataReader
        Dim conn As OleDbConnection
        Dim keycodes As String = ""
        ' Jet 4.0 is a 32-bit OLE DB provider, so this connection only opens in a 32-bit process.
        connstr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\dat\codes.dat;Persist Security Info=true"
        Sqlstr = "select * from keys"
        conn = New OleDbConnection(connstr)
        findcmd = New OleDbCommand(Sqlstr, conn)
        conn.Open()
        dr = findcmd.ExecuteReader
        While dr.Read
            ' Each record is prepended, so the result is in reverse read order and ends with one
            ' extra separator. Rows A then B give "B&mykeysplitA&mykeysplit".
            keycodes = dr("keycodes") & "&mykeysplit" & keycodes
        End While
        conn.Close()

        If keycodes.Length > 0 Then
            ' Removes that trailing separator: "B&mykeysplitA&mykeysplit" becomes "B&mykeysplitA".
            keycodes = Strings.Left(keycodes, keycodes.Length - "&mykeysplit".Length)
        End If

        Return keycodes
    End Function

    ''' <summary>
    ''' Counting pass: walks the tree recursively and counts files that pass the same extension and
    ''' size tests as SearchAllFile. This gives SafeBut_Click a maximum for the progress bar.
    ''' </summary>
    Private Sub GetAllFile(ByVal path As String)
        ' Errors from unreadable folders or files are swallowed. Err.Number is then checked so
        ' that a failed listing skips that folder's files.
        On Error Resume Next
        Err.Clear()
        Dim mydirs() As String = System.IO.Directory.GetDirectories(path)
        Dim myfiles() As String = System.IO.Directory.GetFiles(path)
        If Err.Number = 0 Then
            Dim i As Integer

            If myfiles.Length > 0 Then
                For i = 0 To myfiles.Length - 1
                    Dim file As String = myfiles(i)
                    ' The extension is the text after the last '.' in the full path. If the only
                    ' dot is in a folder name, the "extension" contains a backslash and will not
                    ' match the filter.
                    If file.IndexOf(".") >= 0 Then
                        Dim filtems As String
                        Dim farr() As String = file.Split(".")
                        ' Both sides are wrapped in commas, so only whole entries match. With the
                        ' filter "asp,php", ",asp," is found in ",asp,php,", but ",as," is not.
                        ' The match is case-sensitive.
                        filtems = "," & farr(UBound(farr)) & ","
                        If ("," & TextFilter.Text & ",").IndexOf(filtems) >= 0 Then
                            Dim filsizeN As Long = My.Computer.FileSystem.GetFileInfo(file).Length
                            ' Sets the field itself, so the default 1024000 stays in effect for
                            ' the rest of the session.
                            If maxfileSize = 0 Then
                                maxfileSize = 1024000
                            End If
                            ' The limit is inclusive; a file of exactly maxfileSize bytes is
                            ' counted.
                            If maxfileSize >= filsizeN Then
                                searchfileNum = searchfileNum + 1
                                lab_search.Text = "文件统计中，请稍候..." & vbCrLf & "文件总数：" & searchfileNum.ToString

                                Application.DoEvents()

                            End If

                        End If

                    End If
                Next
            End If

        End If

        ' Recurses into every subfolder regardless of whether this folder's files could be listed.
        If mydirs.Length > 0 Then
            Dim i As Integer
            For i = 0 To mydirs.Length - 1
                GetAllFile(mydirs(i))
            Next
        End If

    End Sub
    ''' <summary>
    ''' Scanning pass: walks the tree, reads each file that passes the extension and size tests, and
    ''' deletes it when its text contains any keyword. It uses the same filters as GetAllFile, so
    ''' its progress count lines up with the count from that pass.
    ''' </summary>
    Private Sub SearchAllFile(ByVal path As String)
        On Error Resume Next
        Err.Clear()
        ' The stop button clears nowSearch during one of the DoEvents calls. The walk then ends at
        ' the next folder it enters, but the rest of the current folder's files are still scanned.
        If nowSearch = False Then
            Exit Sub
        End If
        Dim mydirs() As String = System.IO.Directory.GetDirectories(path)
        Dim myfiles() As String = System.IO.Directory.GetFiles(path)
        If Err.Number = 0 Then

            Dim i As Integer


            If myfiles.Length > 0 Then
                For i = 0 To myfiles.Length - 1
                    Dim file As String = myfiles(i)
                    If file.IndexOf(".") >= 0 Then
                        Dim filtems As String
                        Dim farr() As String = file.Split(".")
                        filtems = "," & farr(UBound(farr)) & ","

                        If ("," & TextFilter.Text & ",").IndexOf(filtems) >= 0 Then
                            Dim filsizeN As Long = My.Computer.FileSystem.GetFileInfo(file).Length
                            If maxfileSize = 0 Then
                                maxfileSize = 1024000
                            End If

                            If maxfileSize >= filsizeN Then
                                Dim checktoscan As Boolean = True
                                ' Excludes the backup folder, the keyword database and any path
                                ' containing ":\RECYCLER\". Excluded files are neither read nor
                                ' deleted.
                                If Not myfiles(i).IndexOf(Application.StartupPath & "\back\") < 0 Then

                                    checktoscan = False
                                End If
                                If Not myfiles(i).IndexOf(Application.StartupPath & "\dat\codes.dat") < 0 Then

                                    checktoscan = False
                                End If
                                If Not myfiles(i).IndexOf(":\RECYCLER\") < 0 Then

                                    checktoscan = False
                                End If
                                If checktoscan = True Then
                                    Dim Array1
                                    Dim tmpFilename As String
                                    ' Takes the bare file name for use in the backup name.
                                    Array1 = Split(myfiles(i), System.IO.Path.DirectorySeparatorChar)
                                    tmpFilename = Array1(UBound(Array1))
                                    Dim str As String
                                    Dim f As Integer

                                    ' Tries the keywords in keysarr order and stops at the first
                                    ' match. Empty keywords are skipped, since an empty string
                                    ' would match every file.
                                    For f = 0 To UBound(keysarr)
                                        Application.DoEvents()

                                        If keysarr(f).Length > 0 Then

                                            ' The file is read again for each keyword tried, so a
                                            ' file with no match is read once per non-empty
                                            ' keyword.
                                            str = getTxtString(myfiles(i))
                                            ' String.IndexOf with a string argument is
                                            ' case-sensitive, so a keyword only matches text with
                                            ' the same letter case.
                                            If str.IndexOf(keysarr(f)) >= 0 Then '完整包含
                                                GroupLog.Text &= "发现木马：" & file & vbCrLf
                                                If CheBack.Checked = True Then '备份，.bak结尾的就是后门

                                                    ' Time parts down to the millisecond keep two
                                                    ' backups of the same file name apart. The "_" and
                                                    ' ".bak" wrap the original file name.
                                                    Dim binfo As String = Application.StartupPath & "\back\" & Date.Today.Year.ToString & Date.Today.Month.ToString & Date.Today.Day.ToString & Now.Hour.ToString & Now.Minute.ToString & Now.Second.ToString & Now.Millisecond.ToString & "_" & tmpFilename & ".bak"
                                                    copyfile(myfiles(i), binfo)
                                                    WriteLog("备份文件：" & myfiles(i) & "到" & binfo)
                                                End If
                                                ' Runs whether or not a backup was made or the copy
                                                ' succeeded. Exit For stops trying further keywords
                                                ' on a file that is already gone.
                                                delfile(myfiles(i))
                                                Exit For
                                            End If
                                        End If
                                    Next


                                End If
                                ' Sits outside the exclusion test, so excluded files still advance
                                ' the bar, matching the count from GetAllFile.
                                Application.DoEvents()
                                labSearch.Text = "已扫描：" & file
                                pb_search.Value = pb_search.Value + 1
                            End If
                        End If
                    End If
                Next
            End If


        End If
        ' Each subfolder call checks nowSearch first, which is how a stop takes effect.
        If mydirs.Length > 0 Then
            Dim i As Integer
            For i = 0 To mydirs.Length - 1
                SearchAllFile(mydirs(i))
            Next
        End If

    End Sub

    '窗体控件*********************************************************************
    Private Sub CheSafe_Log_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheSafe_Log.CheckedChanged
        ' Stores the choice as the text "True" or "False", the same form QzSafe_Load compares
        ' against.
        If CheSafe_Log.Checked = True Then
            inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "WriteLog", "True")
        Else
            inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "WriteLog", "False")
        End If
    End Sub

    ''' <summary>
    ''' Saves the extension filter and size limit. The scanner here reads TextFilter.Text directly,
    ''' so a new filter applies to the next scan straight away, while maxfileSize is only reloaded
    ''' in QzSafe_Load.
    ''' </summary>
    Private Sub ButChanFilTer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButChanFilTer.Click
        If Not IsNumeric(txt_macSize.Text) Then
            MsgBox("文件大小必须为数字！")
            Exit Sub
        End If
        inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "Filter", TextFilter.Text)
        inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "fileSize", txt_macSize.Text)
        MsgBox("保存配置成功，您需要重启监控服务及本控制台配置才能生效！")
    End Sub

    ''' <summary>
    ''' Opens FormAddCode without waiting for it. keystr and keysarr are not reloaded here, so new
    ''' keywords only reach this form after it is loaded again.
    ''' </summary>
    Private Sub AddCodes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddCodes.Click
        FormAddCode.Show()
    End Sub

    ''' <summary>
    ''' Brings the form back after QzSafe_Resize hid it on minimize.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Show()
    End Sub

    Private Sub 显示程序ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示程序ToolStripMenuItem.Click
        Me.Show()
    End Sub

    Private Sub 退出程序ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出程序ToolStripMenuItem1.Click
        Close()
    End Sub

    Private Sub 隐藏程序ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 隐藏程序ToolStripMenuItem.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Minimizing hides the window, so it leaves the taskbar and can be reached again through the
    ''' tray icon.
    ''' </summary>
    Private Sub QzSafe_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
        End If
    End Sub


    ''' <summary>
    ''' Stored in the same "True" or "False" form that QzSafe_Load reads back.
    ''' </summary>
    Private Sub CheBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheBack.CheckedChanged
        If CheBack.Checked = True Then
            inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "BackFile", "True")
        Else
            inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "BackFile", "False")
        End If
    End Sub

    Private Sub setServerValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles setServerValue.Click
        Dim portNum As Integer
        ' Accepts only whole numbers from 1 to 65535; any other text is rejected before the
        ' registry is touched.
        If Not Integer.TryParse(T_Port.Text, portNum) OrElse portNum < 1 OrElse portNum > 65535 Then
            MsgBox("远程桌面端口号必须为数字")
            Exit Sub
        End If
        ' The same port is written as a DWORD to both the Tds\tcp key read at load and the RDP-Tcp
        ' WinStation key.
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\Wds\rdpwd\Tds\tcp", "PortNumber", T_Port.Text, Microsoft.Win32.RegistryValueKind.DWord)
        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SYSTEM\CurrentControlSet\Control\Terminal Server\WinStations\RDP-Tcp", "PortNumber", T_Port.Text, Microsoft.Win32.RegistryValueKind.DWord)

        MsgBox("恭喜，设置成功！")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://soft.calnolin.example")
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("http://soft.calnolin.example")
    End Sub

    ' 检查服务是否已安装
    Private Function chkService(ByVal ServiceName As String)
        ' Compares service names with LCase on both sides, so the match ignores case. The function
        ' returns True or False through an untyped return value.
        Dim svs() As ServiceController = ServiceController.GetServices()
        For Each sv As ServiceProcess.ServiceController In svs
            If LCase(sv.ServiceName) = LCase(ServiceName) Then
                chkService = True
                Exit Function
            End If
        Next
        Return False
    End Function
    '启动服务
    Private Sub btn_start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_start.Click
        ' Also keeps keysarr from being used before it was built in QzSafe_Load.
        If keystr = "" Then
            MsgBox("您还未添加关键字，禁止使用WEB防火墙功能")
        Else
            ' Only requests the start. The button state is then kept up to date by the timer from
            ' the real service status.
            sct_qzsafe.Start()
            btn_start.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Polls the service. Refresh is needed because ServiceController caches Status between reads.
    ''' </summary>
    Private Sub tim_cheServiceState_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tim_cheServiceState.Tick
        sct_qzsafe.Refresh()
        ' Paused and continue/pause-pending states match no case, so the buttons keep whatever
        ' state they last had.
        Select Case sct_qzsafe.Status
            Case ServiceControllerStatus.Stopped
                lab_ServiceState.Text = "服务状态：已停止"
                btn_start.Enabled = True
                btn_stop.Enabled = False
            Case ServiceControllerStatus.StartPending
                lab_ServiceState.Text = "服务状态：正在启动"
                btn_start.Enabled = False
                btn_stop.Enabled = False
            Case ServiceControllerStatus.StopPending
                lab_ServiceState.Text = "服务状态：正在停止"
                btn_start.Enabled = False
                btn_stop.Enabled = False
            Case ServiceControllerStatus.Running
                lab_ServiceState.Text = "服务状态：已启动"
                btn_start.Enabled = False
                btn_stop.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Stop is a request as well; the timer re-enables the buttons once the status changes.
    ''' </summary>
    Private Sub btn_stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_stop.Click
        sct_qzsafe.Stop()

        btn_stop.Enabled = False
    End Sub

    Private Sub btn_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_search.Click
        ' The chosen folder becomes the root for both scan passes.
        If fbd_search.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_SearchFloder.Text = fbd_search.SelectedPath
        End If
    End Sub
    '开始查杀
    Private Sub SafeBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SafeBut.Click

        ' The keyword check guards both starting and stopping, since keysarr is read in
        ' SearchAllFile.
        If keystr = "" Then
            MsgBox("您还未添加关键字，禁止使用WEB防火墙功能")
        Else
            ' The button caption selects the branch. During a scan the caption is "停止查杀", and a
            ' click processed by a DoEvents inside SearchAllFile runs the stop branch while the
            ' first click's call is still on the stack.
            If SafeBut.Text = "开始查杀" Then
                GroupLog.Text = ""
                nowSearch = True
                searchfileNum = 0
                btn_search.Enabled = False
                SafeBut.Enabled = False
                gb_search.Visible = True
                Application.DoEvents()
                ' Pass one only counts files. The progress bar maximum must be known before pass
                ' two starts advancing the bar.
                GetAllFile(txt_SearchFloder.Text)
                ' An empty tree gives a maximum of zero, and pass two then never advances the bar.
                pb_search.Maximum = searchfileNum
                searchfileNum = 0
                gb_search.Visible = False
                SafeBut.Text = "停止查杀"
                SafeBut.Enabled = True
                ' Returns normally after a stop as well. The lines below then show the completion
                ' message and reset the same fields the stop branch already reset.
                SearchAllFile(txt_SearchFloder.Text)
                MsgBox("扫描完成。")
                SafeBut.Text = "开始查杀"
                searchfileNum = 0
                pb_search.Value = 0
                pb_search.Maximum = 0
                nowSearch = False
                btn_search.Enabled = True

            Else
                ' Clearing nowSearch is what ends the running scan; the other lines reset the UI
                ' for the next start.
                searchfileNum = 0
                pb_search.Value = 0
                pb_search.Maximum = 0
                nowSearch = False
                btn_search.Enabled = True
                SafeBut.Text = "开始查杀"
            End If
        End If

    End Sub

    Private Sub chk_AllDisk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_AllDisk.CheckedChanged
        ' The Boolean is written as "True" or "False", the form QzSafe_Load reads back into
        ' AllDisk.
        inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "AllDisk", chk_AllDisk.Checked)
        AllDisk = chk_AllDisk.Checked
        If chk_AllDisk.Checked Then
            lstV.Enabled = False
            btn_addmca.Enabled = False
            btn_delmca.Enabled = False
        Else
            lstV.Enabled = True
            btn_addmca.Enabled = True
            btn_delmca.Enabled = True

            Dim LV As String
            LV = inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "lstV")
            If LV = "" Then
                MsgBox("提示，您已取消全盘监控，请选择要监控的文件夹。")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Adds a folder chosen in the dialog unless it overlaps a stored entry, then rewrites the INI
    ''' value from the list view. The overlap checks compare against the INI value, while the list
    ''' written back comes from lstV.
    ''' </summary>
    Private Sub btn_addmca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_addmca.Click

        Dim LV As String
        LV = inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "lstV")
        If fbd_mcalist.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' This rejects a path that starts a stored entry up to a folder boundary, which covers
            ' an exact repeat and a parent of an entry. With "D:\web\site1" stored, choosing
            ' "D:\web" stops here, and choosing "D:\web\site" does not.
            Dim sep As String = System.IO.Path.DirectorySeparatorChar
            If LV <> "" AndAlso ("||" & Replace(LV, "||", sep & "||") & sep).IndexOf("||" & fbd_mcalist.SelectedPath.TrimEnd(sep) & sep) >= 0 Then
                MsgBox("错误，路径已经存在或有已包子目录包含！")
                Exit Sub
            Else
                If LV <> "" Then
                    Dim arr() As String
                    If LV.IndexOf("||") >= 0 Then
                        arr = Split(LV, "||")
                    Else
                        ReDim Preserve arr(0)
                        arr(0) = LV
                    End If
                    For i = 0 To UBound(arr)
                        ' This rejects a path inside an existing entry. With "D:\web\site1"
                        ' stored, choosing "D:\web\site1\images" stops here, and choosing
                        ' "D:\web\site10" does not.
                        If (fbd_mcalist.SelectedPath & sep).StartsWith(arr(i).TrimEnd(sep) & sep) Then
                            MsgBox("错误，该目录已有父目录添加在监控列表！")
                            Exit Sub
                        End If
                    Next
                End If


                ' Reached only when neither overlap check stopped the add.
                Dim li As New ListViewItem(fbd_mcalist.SelectedPath)
                lstV.Items.Add(li)
            End If

        End If
        ' Rebuilds the stored value from the list view every time, even when the dialog was
        ' cancelled. Rows "D:\a" and "E:\b" give "||D:\a||E:\b".
        LV = ""
        For i = 0 To lstV.Items.Count - 1
            LV = LV & "||" & lstV.Items(i).Text
        Next
        ' Strips the leading separator from the rebuilt value, so "||D:\a||E:\b" is stored as
        ' "D:\a||E:\b". An empty list stays "".
        If Strings.Left(LV, 2) = "||" Then
            LV = Strings.Right(LV, LV.Length - 2)
        End If
        inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "lstV", LV)
    End Sub

    ''' <summary>
    ''' Removes the selected folder from the stored list, writes the result back and then rebuilds
    ''' the list view from it.
    ''' </summary>
    Private Sub btn_delmca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delmca.Click

        Dim LV As String
        LV = inicontrl.INIRead(Application.StartupPath & "\QzSafe.ini", "WebSafe", "lstV")
        Dim arr() As String
        Dim del As String
        Try
            ' With nothing selected, Item(0) throws, and the catch reports the missing selection.
            del = lstV.SelectedItems.Item(0).Text
        Catch ex As Exception
            MsgBox("错误，未选择要删除的路径！")
            Exit Sub
        End Try

        If LV <> "" Then
            If LV.IndexOf("||") >= 0 Then
                arr = Split(LV, "||")
            Else
                ReDim Preserve arr(0)
                arr(0) = LV
            End If
            LV = ""
            ' Keeps every entry not exactly equal to the selected text. The comparison is
            ' case-sensitive, and duplicates of that entry are removed together.
            For i = 0 To UBound(arr)
                If arr(i) <> del Then
                    LV &= "||" & arr(i)
                End If
            Next

        End If
        ' As in btn_addmca_Click, this drops the leading "||" left by the loop.
        If Strings.Left(LV, 2) = "||" Then
            LV = Strings.Right(LV, LV.Length - 2)
        End If
        inicontrl.INIWrite(Application.StartupPath & "\QzSafe.ini", "WebSafe", "lstV", LV)
        If LV <> "" Then


            If LV.IndexOf("||") >= 0 Then
                arr = Split(LV, "||")
            Else
                ReDim Preserve arr(0)
                arr(0) = LV
            End If

            ' Clear also drops the column, so it is added back before the rows are refilled.
            lstV.Clear()
            lstV.Columns.Add("监控目录", 160, HorizontalAlignment.Center)
            For i = 0 To UBound(arr)
                If arr(i) <> del Then

                    Dim li As New ListViewItem(arr(i))
                    lstV.Items.Add(li)
                End If
            Next
        Else
            lstV.Clear()
            lstV.Columns.Add("监控目录", 160, HorizontalAlignment.Center)
        End If
    End Sub


End Class
