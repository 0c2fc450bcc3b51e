' Windows Forms tool that reads the access rules on a chosen directory and reports them three
' ways. It can list each rule with group members expanded from Active Directory, export rules as
' comma-separated rows with one row per resolved user, or walk the directory tree listing folders
' where a named user holds selected rights. All long operations share the running flag. They call
' Processing to lock the controls, and poll Application.DoEvents so a Stop click can clear running
' and end loops and recursion early. The group expanders share prefix and Uary with their callers,
' so callers must reset these before each top-level call.
Imports System.IO
Imports System.Security.AccessControl
Imports System.DirectoryServices

Public Class CheckPermForm
    ''' <summary>
    ''' Indent for nested group members; each caller sets it to two spaces, each recursion level
    ''' adds two before descending, and every getgroup/getgroup2 call removes two on exit, keeping
    ''' the adds and removes paired.
    ''' </summary>
    Dim prefix As String = "  "
    ''' <summary>
    ''' Names gathered for the current access rule in the CSV export; it is rebuilt for every rule
    ''' and then sorted to drop duplicates.
    ''' </summary>
    Dim Uary() As String

    ''' <summary>
    ''' Exceptions from the dialog are ignored, so a failed browse leaves the path box unchanged.
    ''' </summary>
    Private Sub btnGetStartDir_Click(sender As Object, e As EventArgs) Handles btnGetStartDir.Click
        Try
            With FolderBrowserDialog1
                .RootFolder = Environment.SpecialFolder.MyComputer
                If .ShowDialog() = DialogResult.OK Then tb_StartingDir.Text = .SelectedPath
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDirSecurityFull_Click(sender As Object, e As EventArgs) Handles btnDirSecurityFull.Click
        Try
            running = True
            Processing()
            txtResults.Clear()
            lb_Status.Text = "Working..."
            txtResults.Text &= tb_StartingDir.Text & vbCrLf
            txtResults.Text &= vbCrLf

            ' Examine the ACL of this directory and display that information.
            Dim dInfo As New DirectoryInfo(tb_StartingDir.Text)
            ' Throws if the path is missing or unreadable; the Catch below turns that into the
            ' "Error." status.
            Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()
            ' The True, True arguments include both explicit and inherited rules, and the
            ' NTAccount type translates identities to DOMAIN\name form.
            Dim rules As AuthorizationRuleCollection = dSecurity.GetAccessRules(True, True, _
                GetType(System.Security.Principal.NTAccount))
            Dim FSAR As FileSystemAccessRule
            For Each AR As AccessRule In rules
                ' Pumps pending UI messages so a Stop click can run and clear running between
                ' rules.
                Application.DoEvents()
                If running = False Then Exit Try
                FSAR = AR
                txtResults.Text &= FSAR.IdentityReference.Value & vbCrLf
                txtResults.Text &= "Access Control Type: "
                txtResults.Text &= IIf(FSAR.AccessControlType = AccessControlType.Allow, "Allow", "Deny") & vbCrLf
                ' Equality with the OR'd value holds only when every bit of the flag is already
                ' set, so composite FullControl needs all its bits; a ReadAndExecute rule prints
                ' ReadData and ExecuteFile but not FullControl.
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.FullControl) Then txtResults.Text &= "FullControl" & vbTab
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ReadData) Then txtResults.Text &= "ReadData" & vbTab
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.WriteData) Then txtResults.Text &= "WriteData" & vbTab
                ' In FileSystemRights, ListDirectory and ReadData share one value, so testing
                ' ReadData here gives the same result and both labels print together.
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ReadData) Then txtResults.Text &= "ListDirectory" & vbTab
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ExecuteFile) Then txtResults.Text &= "ExecuteFile" & vbTab
                txtResults.Text &= vbCrLf
                ' Try to lookup group and dispay members if group
                prefix = "  "
                ' Strips the domain part: "CORP\Sales" gives InStrRev 5, so Mid starts at 6 and
                ' returns "Sales"; a name without a backslash gives InStrRev 0 and passes whole.
                getgroup(Mid(FSAR.IdentityReference.Value, InStrRev(FSAR.IdentityReference.Value, "\") + 1))
                txtResults.Text &= vbCrLf
            Next
            txtResults.Text &= tb_StartingDir.Text & vbCrLf
            txtResults.Text &= vbCrLf
            lb_Status.Text = "Done!"
        Catch ex As Exception
            lb_Status.Text = "Error."
        End Try
        ' running is False here only when Stop was clicked, so this overrides "Done!" or "Error.".
        If running = False Then lb_Status.Text = "Canceled"
        running = False
        Processing()
    End Sub

    Private Function EscapeLdap(value As String) As String
        If value Is Nothing Then Return value
        ' Backslash is replaced first so the escapes added afterwards are not escaped again; "R&D
        ' (x)" becomes "R&D \28x\29" and cannot alter the filter's structure.
        Return value.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(Chr(0), "\00")
    End Function

    ''' <summary>
    ''' Prints the enabled members of the named group, recursing into nested groups with deeper
    ''' indentation. It matches the group by CN or by sAMAccountName within the current user's
    ''' domain.
    ''' </summary>
    Private Sub getgroup(pgroup As String)
        Try
            Application.DoEvents()
            If running = False Then Exit Try
            Dim gSearcher As DirectorySearcher = New DirectorySearcher()
            ' Binds to the domain of the signed-in user, so only groups in that domain are found.
            Dim gEntry As DirectoryEntry = New DirectoryEntry("LDAP://" & System.Environment.UserDomainName)
            With gSearcher
                .SearchRoot = gEntry
                .Filter = "(|(&(ObjectClass=Group)(CN=" & EscapeLdap(pgroup) & "))(&(ObjectClass=Group)(samaccountname=" & EscapeLdap(pgroup) & ")))"
            End With
            ' When nothing matches, such as a plain user or a built-in account, FindOne gives
            ' Nothing; the resulting exception is swallowed and nothing is printed for that
            ' identity.
            Dim oMembers As Object = gSearcher.FindOne.GetDirectoryEntry().Invoke("Members", Nothing)
            For Each oMember As Object In oMembers
                Application.DoEvents()
                If running = False Then Exit Try
                Dim oADUser As DirectoryEntry = New DirectoryEntry(oMember)
                If oADUser.Properties("samaccountname").Count > 0 Then
                    ' only show enabled users
                    If Not ((oADUser.Properties("userAccountControl").Count > 0) AndAlso (CBool(oADUser.Properties("userAccountControl")(0) And 2))) Then
                        txtResults.Text &= prefix & "member:" & oADUser.Properties("samaccountname")(0) & vbCrLf
                    End If
                End If
                If oADUser.SchemaClassName = "group" Then
                    ' Name has the form "CN=...", so removing three characters leaves the bare
                    ' name; Domain Users is not expanded.
                    If oADUser.Name.Remove(0, 3) = "Domain Users" Then
                    Else
                        ' Paired with the two-space removal when the nested call ends.
                        prefix &= "  "
                        getgroup(oADUser.Name.Remove(0, 3))
                    End If
                End If
            Next
        Catch comEx As System.Runtime.InteropServices.COMException
            ' Ignore this exception 
        Catch oExp As Exception
            ' Ignore this exception    
        End Try
        ' Runs on every exit path, including cancel and swallowed errors, so the indent shrinks
        ' once per call.
        prefix = prefix.Remove(0, 2)
    End Sub

    ''' <summary>
    ''' Writes one row per rule and user as path,name,rights,Allow/Deny, where name is the identity
    ''' itself plus every enabled account found by expanding it as a group.
    ''' </summary>
    Private Sub btnCSVSecurity_Click(sender As Object, e As EventArgs) Handles btnCSVSecurity.Click
        Try
            Dim uname, uperm, up, uc As String
            running = True
            Processing()
            txtResults.Clear()
            lb_Status.Text = "Working..."

            ' Examine the ACL of this directory and display that information.
            Dim dsp As String = tb_StartingDir.Text
            Dim dInfo As New DirectoryInfo(tb_StartingDir.Text)
            Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()
            Dim rules As AuthorizationRuleCollection = dSecurity.GetAccessRules(True, True, _
                GetType(System.Security.Principal.NTAccount))
            Dim FSAR As FileSystemAccessRule
            For Each AR As AccessRule In rules
                Application.DoEvents()
                If running = False Then Exit Try
                FSAR = AR
                uname = Mid(FSAR.IdentityReference.Value, InStrRev(FSAR.IdentityReference.Value, "\") + 1)
                uperm = ""
                up = IIf(FSAR.AccessControlType = AccessControlType.Allow, "Allow", "Deny")
                ' Same full-bit test as the detailed report; rights are joined with asterisks so
                ' they can sit in one CSV field.
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.FullControl) Then uperm &= "*FullControl*"
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ReadData) Then uperm &= "*ReadData*"
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.WriteData) Then uperm &= "*WriteData*"
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ReadData) Then uperm &= "*ListDirectory*"
                If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ExecuteFile) Then uperm &= "*ExecuteFile*"

                ' Rules holding none of the five tested rights produce no rows.
                If Len(uperm) <> 0 Then
                    ReDim Uary(0)
                    Uary(0) = uname
                    prefix = "  "
                    ' Fills Uary after the seed entry; prefix is reset because getgroup2 removes
                    ' two characters when it ends.
                    getgroup2(uname)
                    ' Sorting puts duplicate names side by side so the comparison below can drop
                    ' repeats; {"Staff","bob","alice","bob"} prints alice, bob, Staff.
                    Array.Sort(Uary)
                    uname = ""
                    uc = ""
                    For i As Integer = 0 To UBound(Uary)
                        ' uperm is fixed for this rule, so this check skips a name equal to the
                        ' previous row's.
                        If uc <> (Uary(i) & uperm) Then
                            uname = Uary(i)
                            uc = uname & uperm
                            With txtResults
                                .Text &= dsp & "," & uname & "," & uperm & "," & up & vbCrLf
                            End With
                        End If
                    Next i
                End If

            Next
            lb_Status.Text = "Done!"
        Catch ex As Exception
            lb_Status.Text = "Error."
        End Try
        If running = False Then lb_Status.Text = "Canceled"
        running = False
        Processing()
    End Sub

    ''' <summary>
    ''' Gathers enabled account names of the group into Uary instead of printing them, recursing
    ''' through nested groups other than Domain Users.
    ''' </summary>
    Private Sub getgroup2(pgroup As String)
        Try
            Application.DoEvents()
            If running = False Then Exit Try
            Dim gSearcher As DirectorySearcher = New DirectorySearcher()
            Dim gEntry As DirectoryEntry = New DirectoryEntry("LDAP://" & System.Environment.UserDomainName)
            With gSearcher
                .SearchRoot = gEntry
                .Filter = "(|(&(ObjectClass=Group)(CN=" & EscapeLdap(pgroup) & "))(&(ObjectClass=Group)(samaccountname=" & EscapeLdap(pgroup) & ")))"
            End With
            Dim oMembers As Object = gSearcher.FindOne.GetDirectoryEntry().Invoke("Members", Nothing)
            For Each oMember As Object In oMembers
                Application.DoEvents()
                If running = False Then Exit Try
                Dim oADUser As DirectoryEntry = New DirectoryEntry(oMember)
                ' Unlike getgroup, it requires userAccountControl as well, so entries without it,
                ' such as nested groups, are not added as names.
                If (oADUser.Properties("userAccountControl").Count > 0 AndAlso oADUser.Properties("samaccountname").Count > 0) Then
                    ' only use enabled users
                    If Not (CBool(oADUser.Properties("userAccountControl")(0) And 2)) Then
                        ' Grows the array by one per enabled member while keeping earlier entries.
                        ReDim Preserve Uary(UBound(Uary) + 1)
                        Uary(UBound(Uary)) = oADUser.Properties("samaccountname")(0)
                    End If

                End If
                If oADUser.SchemaClassName = "group" Then
                    If oADUser.Name.Remove(0, 3) = "Domain Users" Then
                    Else
                        prefix &= "  "
                        getgroup2(oADUser.Name.Remove(0, 3))
                    End If
                End If
            Next
        Catch comEx As System.Runtime.InteropServices.COMException
            ' Ignore this exception 
        Catch oExp As Exception
            ' Ignore this exception    
        End Try
        ' Keeps prefix balanced with the caller's addition, matching getgroup.
        prefix = prefix.Remove(0, 2)

    End Sub

    Private Sub btnResult2Clip_Click(sender As Object, e As EventArgs) Handles btnResult2Clip.Click
        My.Computer.Clipboard.SetText(txtResults.Text, System.Windows.Forms.TextDataFormat.Text)

    End Sub

    Private Sub btnFullScan_Click(sender As Object, e As EventArgs) Handles btnFullScan.Click
        ' Both the user name and the start path are required before scanning.
        If Len(tb_user.Text) = 0 Or Len(tb_StartingDir.Text) = 0 Then
            MsgBox("Please fill in user and path.")
            Exit Sub
        End If
        running = True
        Processing()
        txtResults.Clear()
        lb_Status.Text = "Working..."
        Traverse2(tb_StartingDir.Text)
        ' Traverse2 sets "Error." only when the starting directory itself fails, and that status
        ' is kept here.
        If lb_Status.Text <> "Error." Then lb_Status.Text = "Done!"
        If running = False Then lb_Status.Text = "Canceled"
        running = False
        Processing()
    End Sub

    ''' <summary>
    ''' Depth-first walk that prints each directory whose access rules allow the named user any of
    ''' the checked rights. It then recurses into every subdirectory.
    ''' </summary>
    Private Sub Traverse2(p As String)
        Try
            Application.DoEvents()
            If running = False Then Exit Sub
            ' Substring(1) drops the drive letter, so "C:\RECYCLER" on any drive is skipped along
            ' with its whole subtree.
            If p.Substring(1).Equals(":\RECYCLER") Or p.Substring(1).Equals(":\System Volume Information") Then Exit Sub
            ' A trailing backslash makes a bare drive such as "C:" resolve to its root rather than
            ' the current folder.
            If Not p.EndsWith("\") Then
                p &= "\"
            End If

            Dim dInfo As New DirectoryInfo(p)
            Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()
            Dim rules As AuthorizationRuleCollection = dSecurity.GetAccessRules(True, True, _
                GetType(System.Security.Principal.NTAccount))
            Dim FSAR As FileSystemAccessRule
            Dim allowed As Boolean
            For Each AR As AccessRule In rules
                Application.DoEvents()
                If running = False Then Exit Sub
                FSAR = AR
                ' Compares only the name after the domain, ignoring case, and only against direct
                ' rule entries; group membership is not expanded here.
                If Mid(FSAR.IdentityReference.Value, InStrRev(FSAR.IdentityReference.Value, "\") + 1).ToUpper = tb_user.Text.ToUpper() Then
                    allowed = False
                    If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.FullControl) Then
                        If FullControl.Checked And _
                        FSAR.AccessControlType = AccessControlType.Allow Then allowed = True
                    End If
                    If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ReadData) Then
                        If ReadData.Checked And _
                        FSAR.AccessControlType = AccessControlType.Allow Then allowed = True
                    End If
                    If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.WriteData) Then
                        If WriteData.Checked And _
                        FSAR.AccessControlType = AccessControlType.Allow Then allowed = True
                    End If
                    If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ReadData) Then
                        If ListDirectory.Checked And _
                        FSAR.AccessControlType = AccessControlType.Allow Then allowed = True
                    End If
                    If FSAR.FileSystemRights = (FSAR.FileSystemRights Or FileSystemRights.ExecuteFile) Then
                        If ExecuteFile.Checked And _
                        FSAR.AccessControlType = AccessControlType.Allow Then allowed = True
                    End If

                    ' Prints the path once per matching rule, so a user with several matching
                    ' allow rules appears more than once.
                    If FSAR.AccessControlType = AccessControlType.Allow And allowed Then
                        txtResults.Text &= p & vbCrLf
                    End If

                End If

            Next

            ' If listing fails, for example on access denied, the catch below ends only this
            ' branch of the scan, or shows "Error." for the starting directory.
            For Each d As String In Directory.GetDirectories(p)
                Application.DoEvents()
                If running = False Then Exit Sub
                ' Recursion is unbounded by depth; each level checks running first so Stop unwinds
                ' the whole walk.
                Traverse2(d)
            Next

        Catch ex As Exception
            ' p may have gained a trailing backslash, so both forms are compared to tell a failure
            ' at the starting directory from one deeper down.
            If p = tb_StartingDir.Text Or p = tb_StartingDir.Text & "\" Then lb_Status.Text = "Error."
        End Try
    End Sub

    ''' <summary>
    ''' Set True when an operation starts and False by Stop or at completion; every loop and
    ''' recursion step checks it after DoEvents.
    ''' </summary>
    Dim running As Boolean = False

    ''' <summary>
    ''' Shows Stop and disables the start controls while running is True, and reverses this
    ''' otherwise; it must run after each change to running.
    ''' </summary>
    Private Sub Processing()
        If running Then
            btnStop.Visible = True
            GroupBox1.Enabled = False
            tb_StartingDir.Enabled = False
            btnGetStartDir.Enabled = False
            btnDirSecurityFull.Enabled = False
            btnCSVSecurity.Enabled = False
        Else
            btnStop.Visible = False
            GroupBox1.Enabled = True
            tb_StartingDir.Enabled = True
            btnGetStartDir.Enabled = True
            btnDirSecurityFull.Enabled = True
            btnCSVSecurity.Enabled = True
        End If
    End Sub

    Private Sub btnAbout_Click(sender As Object, e As EventArgs) Handles btnAbout.Click
        AboutBox1.ShowDialog()

    End Sub

    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        ' Only clears the flag; the running loop notices it at its next DoEvents check.
        running = False
    End Sub

End Class
