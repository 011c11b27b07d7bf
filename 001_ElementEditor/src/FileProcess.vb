''' <summary>
''' Manages the element data held in Common.GData: it creates that data from a dialog, loads it from
''' a chosen DLL, and builds it and writes it back out. NewDll clears PathCommon.DllPath, so the
''' next SaveDll goes to SaveAsDll. SaveAsDll takes a file name starting with "WE", stores it in
''' DllPath and calls SaveDll again to build and copy. Opening extracts from a temp copy of the
''' file, and only a successful extraction sets DllPath.
''' </summary>
Public Class FileProcess
    Friend Shared Filter As String = My.Resources.Other._0029 & " (*.dll)|*.dll"
    Friend Shared Function NewDll() As Boolean
        Dim frmNew As New FrmNewElement
        If frmNew.ShowDialog() = DialogResult.OK Then
            Dim gelInfo As New ElementGeneric.GElementInfos(frmNew.TextBoxUniqueName.Text)
            gelInfo.UserInfos.Caption.SetValue(frmNew.TextBoxUserName.Text, Nothing)
            Common.GData = New ElementGeneric.GData(gelInfo)
            ' Prefixed with "WE", the same prefix SaveAsDll requires on any chosen file name.
            Common.GData.FileName = "WE" & frmNew.TextBoxFileName.Text
            ' An empty path makes the next SaveDll ask for a location through SaveAsDll.
            PathCommon.DllPath = ""
            Return True
        Else
            Return False
        End If
    End Function

    Friend Shared Function SaveDll() As Boolean
        If String.IsNullOrEmpty(PathCommon.DllPath) Then
            Return SaveAsDll()
        Else
            ' If the build fails, the method returns False and the existing file at DllPath is
            ' left untouched.
            If DllBuilder.Build(Common.GData) Then
                Try
                    ' File.Copy without the overwrite flag throws when the target exists, so the
                    ' old file is deleted first.
                    If IO.File.Exists(PathCommon.DllPath) Then IO.File.Delete(PathCommon.DllPath)
                    IO.File.Copy(PathCommon.BuildDllPath, PathCommon.DllPath)
                    MsgBox(My.Resources.MsgBox._0011, MsgBoxStyle.Information)

                    ' After a successful copy, the saved path is sent asynchronously through
                    ' OEWinDial as a SetFile request.
                    Dim vRData As New zenleTro.OEWinDial.RData(zenleTro.OEWinDial.EnuActionType.SetFile)
                    vRData.Param.Add("Path", PathCommon.DllPath)
                    zenleTro.OEWinDial.SendDataAsync(Main.Handle, "zenleTro", vRData)

                    Return True
                Catch ex As Exception
                    MsgBox(String.Format(My.Resources.MsgBox._0012, ex.Message), MsgBoxStyle.Critical)
                    Return False
                End Try
            Else
                Return False
            End If

        End If
    End Function

    Friend Shared Function SaveAsDll() As Boolean
        Dim sfd As New SaveFileDialog
        sfd.CreatePrompt = True
        sfd.FileName = PathCommon.DllName(Common.GData)
        sfd.DefaultExt = ".dll"
        sfd.OverwritePrompt = True
        sfd.CreatePrompt = False
        sfd.Filter = Filter
        sfd.InitialDirectory = PathCommon.InitialDirectory
        ' Unless a fixed start folder is forced, the dialog restores the process's current
        ' directory when it closes.
        If Not PathCommon.ForceInitialDirectory Then
            sfd.RestoreDirectory = True
        Else
            sfd.RestoreDirectory = False
        End If
        If sfd.ShowDialog = DialogResult.OK Then
            ' Only the file name part is tested: "WEfoo.dll" passes and "foo.dll" is rejected.
            If Not IO.Path.GetFileName(sfd.FileName).StartsWith("WE") Then
                MsgBox(My.Resources.MsgBox._0013, MsgBoxStyle.Critical)
                Return False
            End If
            ' When saving to a path other than the loaded one, the user may give the data a new
            ' unique name, and the external code view is reloaded with it.
            If Not String.IsNullOrEmpty(PathCommon.DllPath) AndAlso Not String.Equals(sfd.FileName, PathCommon.DllPath) Then
                If MsgBox(My.Resources.MsgBox._0025, MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Common.GData.GenerateNewUniqueName()
                    Try
                        If Main.Self.CtlExternalCode IsNot Nothing Then Main.Self.CtlExternalCode.LoadData(Common.GData)
                    Catch ex As Exception

                    End Try

                End If
            End If
            ' For example, "C:\x\WEfoo.dll" gives the name "WEfoo".
            Common.GData.FileName = IO.Path.GetFileNameWithoutExtension(sfd.FileName)
            PathCommon.DllPath = sfd.FileName
            ' DllPath is now non-empty, so SaveDll takes its build branch rather than returning
            ' here.
            Return SaveDll()
        Else
            Return False
        End If
    End Function

    Friend Shared Function OpenDll() As Boolean
        Dim ofd As New OpenFileDialog
        ofd.Filter = Filter
        If Not PathCommon.ForceInitialDirectory Then
            ofd.RestoreDirectory = True
        Else
            ofd.RestoreDirectory = False
        End If
        ofd.Multiselect = False
        ofd.InitialDirectory = PathCommon.InitialDirectory
        If ofd.ShowDialog = DialogResult.OK Then
            Return OpenDll(ofd.FileName)
        Else
            Return False
        End If
    End Function

    Friend Shared Function OpenDll(filePath As String) As Boolean
        Try
            Dim dest = IO.Path.Combine(PathCommon.MakeTempPathOpen(), IO.Path.GetFileName(filePath))
            IO.File.Copy(filePath, dest)
            ' Data is read from the temp copy, which leaves the chosen file itself unopened by the
            ' extractor.
            Common.GData = ElementGeneric.Common.ExtractDllData(dest)
            ' On failure GData has already been replaced with Nothing, while DllPath keeps its
            ' previous value.
            If Common.GData Is Nothing Then
                MsgBox(My.Resources.MsgBox._0014, MsgBoxStyle.Critical)
                Return False
            Else
                PathCommon.DllPath = filePath
            End If
            Return True
        Catch ex As Exception
            MsgBox(String.Format(My.Resources.MsgBox._0015, ex.Message), MsgBoxStyle.Critical)
            Return False
        End Try

    End Function

End Class
