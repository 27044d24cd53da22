' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6): only the
' members that PhotBprjN calls, listing the real disk.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum MouseButtonConstants
        LeftButton = 1
        RightButton = 2
        MiddleButton = 4
    End Enum

    Public Module Support
        Public Function GetItemString(ByVal box As ListControl, ByVal index As Integer) As String
            Return box.GetItemText(CType(box, Object).Items(index))
        End Function

        Public Function CopyArray(ByVal source As Array) As Array
            Return If(source Is Nothing, Nothing, CType(source.Clone(), Array))
        End Function

        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            Return Strings.Format(expression, style)
        End Function
    End Module

    ' The drives (roots) of the machine; Drive can only be set to one of them.
    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Items.AddRange(Directory.GetLogicalDrives())
            ' The first listed drive is selected here, whereas the VB6 DriveListBox starts on the
            ' current drive.
            If Items.Count > 0 Then SelectedIndex = 0
        End Sub

        Public Property Drive As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                For i As Integer = 0 To Items.Count - 1
                    If String.Compare(CStr(Items(i)).TrimEnd("\"c, "/"c), Trim(value).TrimEnd("\"c, "/"c), True) = 0 Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                Throw New IOException("Device unavailable: " & value)
            End Set
        End Property
    End Class

    ' A folder, its parent chain above it and its subfolders below; a double-click opens one.
    Public Class DirListBox
        Inherits ListBox

        Public Event Change As EventHandler
        Private ReadOnly paths As New List(Of String)
        Private current As String = ""

        Public Sub New()
            Path = Directory.GetCurrentDirectory()
        End Sub

        Public Property Path As String
            Get
                Return current
            End Get
            Set(ByVal value As String)
                Dim full As String = System.IO.Path.GetFullPath(value)
                If Not Directory.Exists(full) Then Throw New DirectoryNotFoundException(value)
                If full.Length > System.IO.Path.GetPathRoot(full).Length Then full = full.TrimEnd(System.IO.Path.DirectorySeparatorChar)
                Dim changed As Boolean = full <> current
                current = full
                Relist()
                If changed Then RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Relist()
            paths.Clear()
            Dim d As DirectoryInfo = New DirectoryInfo(current)
            Do While d IsNot Nothing
                paths.Insert(0, d.FullName)
                d = d.Parent
            Loop
            Dim depth As Integer = paths.Count
            Dim subs As String() = New String() {}
            Try
                subs = Directory.GetDirectories(current)
            Catch ex As UnauthorizedAccessException
            End Try
            Array.Sort(subs, StringComparer.OrdinalIgnoreCase)
            BeginUpdate()
            Items.Clear()
            For i As Integer = 0 To paths.Count - 1
                Items.Add(New String(" "c, i * 2) & If(i = 0, paths(i), System.IO.Path.GetFileName(paths(i))))
            Next
            For Each s As String In subs
                paths.Add(s)
                Items.Add(New String(" "c, depth * 2) & System.IO.Path.GetFileName(s))
            Next
            SelectedIndex = depth - 1
            EndUpdate()
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then Path = paths(SelectedIndex)
            MyBase.OnDoubleClick(e)
        End Sub
    End Class

    ' The files of Path whose names fit Pattern ("*.bmp", "*.*", several joined by ";").
    Public Class FileListBox
        Inherits ListBox

        Private folder As String = Directory.GetCurrentDirectory()
        Private filter As String = "*.*"

        Public Property Path As String
            Get
                Return folder
            End Get
            Set(ByVal value As String)
                Dim full As String = System.IO.Path.GetFullPath(value)
                If Not Directory.Exists(full) Then Throw New DirectoryNotFoundException(value)
                folder = full
                Refresh()
            End Set
        End Property

        Public Property Pattern As String
            Get
                Return filter
            End Get
            Set(ByVal value As String)
                filter = value
                Refresh()
            End Set
        End Property

        Public ReadOnly Property FileName As String
            Get
                Return If(SelectedIndex < 0, "", CStr(Items(SelectedIndex)))
            End Get
        End Property

        Public Overrides Sub Refresh()
            Dim names As New List(Of String)
            ' Every file of the folder is listed here, hidden and system ones too, whereas the VB6
            ' FileListBox leaves those out unless its Hidden or System property is set.
            For Each f As String In Directory.GetFiles(folder)
                Dim name As String = System.IO.Path.GetFileName(f)
                For Each p As String In filter.Split(";"c)
                    p = LCase(Trim(p))
                    If p = "*.*" OrElse LCase(name) Like p Then names.Add(name) : Exit For
                Next
            Next
            names.Sort(StringComparer.OrdinalIgnoreCase)
            BeginUpdate()
            Items.Clear()
            Items.AddRange(names.ToArray())
            EndUpdate()
            MyBase.Refresh()
        End Sub

        ' Re-listing clears the selection; that is no pick of the user's.
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If SelectedIndex >= 0 Then MyBase.OnSelectedIndexChanged(e)
        End Sub
    End Class
End Namespace
