''' <summary>
''' Presents the first eight characters of the shared flag string StdSett as eight checkboxes and
''' keeps the two in step. On load, each box N is checked when character N is "1". Afterwards, each
''' user click writes that box's state back into character N as "1" or "0". No other characters are
''' touched.
''' </summary>
Public Class setting
    ''' <summary>
    ''' Guard flag: 1 while the form is loading, 0 afterwards; the click handlers write to StdSett
    ''' only when it is 0.
    ''' </summary>
    Dim Yoksei As Integer

    Private Sub setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Raised so that no handler writes into StdSett while the boxes are being filled from it.
        Yoksei = 1

        ' Mid positions start at 1. For example, "10100000" checks boxes 1 and 3 only. A position
        ' past the end of the string yields "", so that box stays unchecked; any other character
        ' than "1" also leaves it unchecked.
        If Mid(StdSett, 1, 1) = "1" Then
            CheckBox1.Checked = True
        End If
        If Mid(StdSett, 2, 1) = "1" Then
            CheckBox2.Checked = True
        End If
        If Mid(StdSett, 3, 1) = "1" Then
            CheckBox3.Checked = True
        End If
        If Mid(StdSett, 4, 1) = "1" Then
            CheckBox4.Checked = True
        End If

        If Mid(StdSett, 5, 1) = "1" Then
            CheckBox5.Checked = True
        End If
        If Mid(StdSett, 6, 1) = "1" Then
            CheckBox6.Checked = True
        End If
        If Mid(StdSett, 7, 1) = "1" Then
            CheckBox7.Checked = True
        End If
        If Mid(StdSett, 8, 1) = "1" Then
            CheckBox8.Checked = True
        End If

        ' From here on, clicks update StdSett.
        Yoksei = 0
    End Sub

    ''' <summary>
    ''' Each box handler has the same shape and differs only in the character position it owns.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        If Yoksei = 0 Then
            If CheckBox1.Checked Then
                ' The Mid statement replaces one character in place, so clicking box 2 on in
                ' "10100000" gives "11100000". It raises an error if StdSett is shorter than the
                ' position.
                Mid(StdSett, 1, 1) = "1"
            Else
                Mid(StdSett, 1, 1) = "0"
            End If
        End If
    End Sub

    Private Sub CheckBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If Yoksei = 0 Then
            If CheckBox2.Checked Then
                Mid(StdSett, 2, 1) = "1"
            Else
                Mid(StdSett, 2, 1) = "0"
            End If
        End If
    End Sub

    Private Sub CheckBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        If Yoksei = 0 Then
            If CheckBox3.Checked Then
                Mid(StdSett, 3, 1) = "1"
            Else
                Mid(StdSett, 3, 1) = "0"
            End If
        End If
    End Sub

    Private Sub CheckBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.Click
        If Yoksei = 0 Then
            If CheckBox4.Checked Then
                Mid(StdSett, 4, 1) = "1"
            Else
                Mid(StdSett, 4, 1) = "0"
            End If
        End If
    End Sub

    Private Sub CheckBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.Click
        If Yoksei = 0 Then
            If CheckBox5.Checked Then
                Mid(StdSett, 5, 1) = "1"
            Else
                Mid(StdSett, 5, 1) = "0"
            End If
        End If
    End Sub

    Private Sub CheckBox6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.Click
        If Yoksei = 0 Then
            If CheckBox6.Checked Then
                Mid(StdSett, 6, 1) = "1"
            Else
                Mid(StdSett, 6, 1) = "0"
            End If
        End If
    End Sub

    Private Sub CheckBox7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.Click
        If Yoksei = 0 Then
            If CheckBox7.Checked Then
                Mid(StdSett, 7, 1) = "1"
            Else
                Mid(StdSett, 7, 1) = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Owns position 8, the last flag this form shows.
    ''' </summary>
    Private Sub CheckBox8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox8.Click
        If Yoksei = 0 Then
            If CheckBox8.Checked Then
                Mid(StdSett, 8, 1) = "1"
            Else
                Mid(StdSett, 8, 1) = "0"
            End If
        End If
    End Sub

End Class
