' A Windows Forms window that links to ETABS through a helper and rotates the selected frame
' objects from a horizontal scroll bar. The link button passes the form's API and model fields to
' the helper. After that, each scroll sends the new value as a local-axis angle and refreshes the
' view. Closing the form clears both fields.
Option Strict On
Option Explicit On

Imports OBRAVEL.MILEZA.BIMLINK
Imports ETABSv17

Namespace Global.OBRAVEL
Public Class FR_FORM_01
    Dim myEtabsModel As cSapModel
    Dim myEtabsOAPI As cOAPI = Nothing
    Dim AttachToInstance As Boolean = True
    Dim SpecifyPath As Boolean = True
    Dim ProgramPath As String = "C:\Program Files\Computers and Structures\SAP2000 22\SAP2000.exe"
    Dim ret As Integer

    Private Sub BT_LINK_TO_ETABS_Click(sender As Object, e As EventArgs) Handles BT_LINK_TO_ETABS.Click

        Try
            ' The button turns green only if this call returns without throwing. On an exception
            ' the color stays as it was.
            MILEZA.BIMLINK.LINKS.CLASS_MILEZA_LINKS_X.tryToLinkTo_ZENLELIX_ETABS(AttachToInstance, myEtabsOAPI, myEtabsModel)
            Me.BT_LINK_TO_ETABS.BackColor = Color.LightGreen
        Catch ex As Exception
            MessageBox.Show("Could not link to the analysis program: " & ex.Message)
        End Try

    End Sub

    Private Sub BT_SELECTED_FRAMES_Click(sender As Object, e As EventArgs) Handles BT_SELECTED_FRAMES.Click
        Try


            Dim Helper As New Helper()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub HScrollBar1_Scroll(sender As Object, e As ScrollEventArgs) Handles HScrollBar1.Scroll
        Dim ang As Double = 0.0
        Dim nret As Integer = -1

        Try
            ang = e.NewValue
            ' With SelectedObjects the name argument is ignored, and the raw scroll value becomes
            ' the angle for every selected frame. Without a link, myEtabsModel is Nothing and this
            ' line throws into the Catch.
            nret = myEtabsModel.FrameObj.SetLocalAxes("", ang, eItemType.SelectedObjects)
            If nret <> 0 Then
                MessageBox.Show("Setting the local axes of the selected frames failed.")
            End If
            myEtabsModel.View.RefreshView(0, True)
        Catch ex As Exception
            MessageBox.Show("Could not rotate the selected frames: " & ex.Message)
        End Try

        ' Runs after the Try as well, so a successful scroll refreshes the view twice. The check
        ' stops this call from throwing when no link exists.
        If myEtabsModel IsNot Nothing Then
            myEtabsModel.View.RefreshView(0, True)
        End If
    End Sub

    Private Sub HScrollBar1_ValueChanged(sender As Object, e As EventArgs) Handles HScrollBar1.ValueChanged

    End Sub

    ''' <summary>
    ''' Only drops the form's references to the API objects.
    ''' </summary>
    Private Sub FR_FORM_01_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        myEtabsModel = Nothing
        myEtabsOAPI = Nothing

    End Sub
End Class
End Namespace
