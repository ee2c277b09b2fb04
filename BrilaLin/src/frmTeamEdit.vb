' Dialog for editing one team's name, player count and team number, which the caller reads back
' after an OK result. On load it keeps the starting team number and fills the shared BadWords and
' GoodWords lists from the selected game's XML. Names are cleaned on validation by stripping
' characters and masking bad words. Team numbers are checked against the visible rows of the teams
' grid. OK closes the dialog only after the name and player count pass their checks.
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class frmTeamEdit
    Public bTeamNameChanged As Boolean = False
    Public UsedNames As New Collection

    Private number As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Words is passed ByRef so a Nothing list is built once and then reused on later loads.
    ''' Entries are split on semicolons with empty pieces dropped, so "a;;b;" gives "a" and "b".
    ''' </summary>
    Sub FillWords(ByRef Words As Collection, xpath As String)

        Dim w As String
        Dim Node As XmlNode
        Dim List As String

        If Words Is Nothing Then

            Words = New Collection

            Node = SelectedGame.XML.SelectSingleNode(xpath)

            List = Node.InnerText

            Dim asplit() As String

            asplit = List.Split(";"c)

            For Each w In asplit

                If w.Length > 0 Then Words.Add(w)

            Next

        End If

    End Sub


    Private Sub DoSetPlayerCount(sender As Object, e As EventArgs)

        Dim cmd As Button
        Dim iNum As Integer = 0

        cmd = sender
        iNum = cmd.Tag

        txtPlayers.Text = iNum
        txtPlayers.SelectAll()
        txtPlayers.Focus()

    End Sub

    Private Sub frmTeamEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Kept so the duplicate check can skip a number that has not changed.
        number = txtTeamNumber.Text
        FillWords(BadWords, "Game/BadWords")
        FillWords(GoodWords, "Game/GoodWords")
    End Sub

    ''' <summary>
    ''' Each failed check refocuses the field and returns without setting DialogResult, so the
    ''' dialog stays open.
    ''' </summary>
    Private Sub ConfirmAndClose()

        If txtTeamName.Text.Length < 1 Then
            MsgBox("The team needs a name", , "Error: Team Name Required")
            txtTeamName.Focus()
            Return
        End If


        ' The lowered name is checked only after the name text changes. This flag is also set when
        ' SafeName rewrites the text.
        If bTeamNameChanged And UsedNames.Contains(txtTeamName.Text.ToLower) Then
            MsgBox("That team name is already used", , "Error: Team Name Required")
            txtTeamName.Focus()
            Return
        End If


        ' Val of empty or non-numeric text is 0, so such input fails here.
        If Val(txtPlayers.Text) < 1 Then
            txtPlayers.SelectAll()
            txtPlayers.Focus()
            Return
        End If

        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub txtTeamName_TextChanged(sender As Object, e As EventArgs) Handles txtTeamName.TextChanged
        bTeamNameChanged = True
    End Sub

    Private Sub txtTeamName_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTeamName.Validating
        txtTeamName.Text = SafeName(txtTeamName.Text)
    End Sub

    Private Function SafeName(input As String) As String

        ' Removes any character outside letters, digits, whitespace and !#$&*'_.- before trimming.
        Dim result As String = Regex.Replace(input, "[^a-zA-Z0-9!#$&*'_.\s-]", "")
        Dim testResult As String
        result = result.Trim

        testResult = result.ToLower
        ' Comparisons use the lowered text, so list entries match only if written in lower case.
        ' Any good-word hit returns the name with no masking.
        For Each word As String In GoodWords
            If testResult.Contains(word) Then Return result
        Next

        For Each word As String In BadWords
            While testResult.Contains(word)
                Dim iIndex As Object = testResult.IndexOf(word)
                Dim iLength As Integer = word.Length
                ' Masking keeps the length, so indexes in testResult stay valid for result. With
                ' bad word "bad", "BadBad" becomes "******" after two passes.
                result = result.Substring(0, iIndex) & New String("*"c, iLength) & result.Substring(iIndex + iLength)
                testResult = result.ToLower
            End While

        Next

        Return result
    End Function


    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ConfirmAndClose()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each button's Tag holds the player count it sets.
    ''' </summary>
    Private Sub DoSetCount(sender As Object, e As EventArgs) Handles _
       cmdSet1.Click, cmdSet2.Click, cmdSet3.Click, cmdSet4.Click, cmdSet5.Click, cmdSet6.Click, cmdSet7.Click, cmdSet8.Click, cmdSet9.Click, cmdSet10.Click, cmdSet11.Click, cmdSet12.Click, _
       cmdSet13.Click, cmdSet14.Click, cmdSet15.Click, cmdSet16.Click, cmdSet17.Click, cmdSet18.Click, cmdSet19.Click, cmdSet20.Click
        Dim cmd As Infragistics.Win.Misc.UltraButton
        Dim iNum As Integer = 0

        cmd = sender
        iNum = cmd.Tag

        txtPlayers.Text = iNum
        txtPlayers.SelectAll()
        txtPlayers.Focus()
    End Sub

    Private Sub txtTeamNumber_TextChanged(sender As Object, e As EventArgs) Handles txtTeamNumber.TextChanged

    End Sub

    Private Sub txtTeamNumber_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTeamNumber.Validating
        If Val(txtTeamNumber.Text) < 1 Then
            MsgBox("Please enter a number")
            txtTeamNumber.Text = ""
            txtTeamNumber.Focus()
            e.Cancel = True
        Else
            ' Val turns "07" into 7, so newNumber is "7" and is compared with the number kept at
            ' load.
            Dim newNumber As String = Val(txtTeamNumber.Text)
            If newNumber <> number Then
                Dim x As EvteRio.Windows.iGridLib.iGRow
                ' Only visible grid rows count as taken numbers.
                For Each x In frmTeams.fTeams.iGridTeams.Rows()
                    If x.Visible And x.Cells("Number").Value = newNumber Then
                        MsgBox("Duplicate Team Number")
                        txtTeamNumber.Text = ""
                        txtTeamNumber.Focus()
                        e.Cancel = True
                    End If
                Next
            End If
        End If

    End Sub
End Class
