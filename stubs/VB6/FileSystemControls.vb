' Stand-in for the VB6 compatibility controls of Microsoft.VisualBasic.Compatibility.VB6 (which
' Mono lacks): FileListBox, DirListBox and DriveListBox, as frmeToolsReceive uses them. They list
' real folders and files; on Linux the one "drive" is "/".
Imports IO = System.IO

Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Class FileListBox
        Inherits ListBox

        Private mPath As String = IO.Directory.GetCurrentDirectory()
        Private mPattern As String = "*.*"

        Public Event PathChange As EventHandler

        Public Sub New()
            Refresh()
        End Sub

        ' Setting a folder that does not exist throws, as in VB6.
        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                value = FullPath(value)
                If Not IO.Directory.Exists(value) Then Throw New IO.DirectoryNotFoundException("Path not found: " & value)
                Dim changed As Boolean = (value <> mPath)
                mPath = value
                Refresh()
                If changed Then RaiseEvent PathChange(Me, EventArgs.Empty)
            End Set
        End Property

        ' One or more masks separated by ";", e.g. "*.ot;*.el;*.te".
        Public Property Pattern() As String
            Get
                Return mPattern
            End Get
            Set(ByVal value As String)
                mPattern = value
                Refresh()
            End Set
        End Property

        ' Lists the folder's files again (names only, without hidden files), as VB6 does. It
        ' shadows Control.Refresh, which Mono itself calls when a message box disables the form;
        ' listing the files then would clear the selection.
        Public Shadows Sub Refresh()
            Dim masks() As String = mPattern.ToLowerInvariant().Split(";"c)
            Dim names As New ArrayList
            If IO.Directory.Exists(mPath) Then
                For Each f As String In IO.Directory.GetFiles(mPath)
                    Dim name As String = IO.Path.GetFileName(f)
                    If (IO.File.GetAttributes(f) And IO.FileAttributes.Hidden) <> 0 Then Continue For
                    For Each m As String In masks
                        m = m.Trim()
                        If m = "*.*" OrElse (m <> "" AndAlso name.ToLowerInvariant() Like m) Then names.Add(name) : Exit For
                    Next
                Next
            End If
            names.Sort(StringComparer.OrdinalIgnoreCase)
            BeginUpdate()
            Items.Clear()
            Items.AddRange(names.ToArray())
            EndUpdate()
            MyBase.Refresh()
        End Sub

        ' A full path without a trailing "/" (except the root).
        Friend Shared Function FullPath(ByVal value As String) As String
            value = IO.Path.GetFullPath(value)
            If value.Length > 1 Then value = value.TrimEnd(IO.Path.DirectorySeparatorChar)
            Return value
        End Function
    End Class

    Public Class DirListBox
        Inherits ListBox

        Private mPath As String
        Private mPaths As New ArrayList

        Public Event Change As EventHandler

        Public Sub New()
            Path = IO.Directory.GetCurrentDirectory()
        End Sub

        ' The current folder, with its parents above it and its subfolders below; setting a
        ' folder that does not exist throws, as in VB6.
        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal value As String)
                value = FileListBox.FullPath(value)
                If Not IO.Directory.Exists(value) Then Throw New IO.DirectoryNotFoundException("Path not found: " & value)
                Dim changed As Boolean = (mPath IsNot Nothing AndAlso value <> mPath)
                mPath = value
                Fill()
                If changed Then RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Fill()
            Dim chain As New ArrayList
            Dim d As IO.DirectoryInfo = New IO.DirectoryInfo(mPath)
            Do While d IsNot Nothing
                chain.Insert(0, d.FullName) : d = d.Parent
            Loop
            mPaths.Clear() : BeginUpdate() : Items.Clear()
            For i As Integer = 0 To chain.Count - 1
                mPaths.Add(chain(i))
                Items.Add(New String(" "c, 2 * i) & If(i = 0, chain(i), IO.Path.GetFileName(chain(i))))
            Next
            Dim subs As New ArrayList
            Try
                subs.AddRange(IO.Directory.GetDirectories(mPath))
            Catch ex As UnauthorizedAccessException
            End Try
            subs.Sort(StringComparer.OrdinalIgnoreCase)
            For Each s As String In subs
                If (IO.File.GetAttributes(s) And IO.FileAttributes.Hidden) <> 0 Then Continue For
                mPaths.Add(s)
                Items.Add(New String(" "c, 2 * chain.Count) & IO.Path.GetFileName(s))
            Next
            EndUpdate()
            SelectedIndex = chain.Count - 1
        End Sub

        ' A double click opens the folder, as in VB6.
        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then Path = mPaths(SelectedIndex)
        End Sub
    End Class

    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.Add("/")
            SelectedIndex = 0
        End Sub

        Public ReadOnly Property Drive() As String
            Get
                Return CStr(SelectedItem)
            End Get
        End Property
    End Class

End Namespace
