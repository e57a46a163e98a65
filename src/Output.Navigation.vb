' Pages through two pre-rendered image sets in one viewer form: the handlers without a prefix read
' from pics and are bounded by disppagenumber, and the simp_ handlers read from simp_pics and are
' bounded by simp_disppagenumber. Both sets share the single currentpage index, PictureBox1 and
' Panel1, so an index left by one set is where the other set's Next and Previous step from. Every
' handler follows the same sequence: move currentpage, show that page, set the Enabled state of
' its own eight navigation controls, then scroll the panel to the top and focus it. A handler only
' changes the controls of its own set and never touches the other set's buttons.
Partial Public Class Output
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Jumps to the first page of pics and then sets the eight controls of this set from the
    ''' resulting index.
    ''' </summary>
    Private Sub FirstIconButton_Click(sender As Object, e As EventArgs) Handles FirstIconButton.Click
        ' Both image lists are indexed from zero, so 0 is the first page and disppagenumber - 1 is
        ' the last.
        currentpage = 0
        PictureBox1.Image = pics(currentpage)
        ' The last-page test runs before the first-page test, so when both could match, the
        ' last-page layout is the one applied.
        If (currentpage = (disppagenumber - 1)) Then
            Me.NextButton.Enabled = False
            Me.LastIconButton.Enabled = False
            Me.NextIconButton.Enabled = False
            Me.LastButton.Enabled = False

            Me.PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.PreviousIconButton.Enabled = True
            Me.FirstIconButton.Enabled = True
        ElseIf (currentpage = 0) Then
            Me.PreviousButton.Enabled = False
            Me.FirstButton.Enabled = False
            Me.PreviousIconButton.Enabled = False
            Me.FirstIconButton.Enabled = False

            Me.NextButton.Enabled = True
            Me.LastIconButton.Enabled = True
            Me.NextIconButton.Enabled = True
            Me.LastButton.Enabled = True
        ElseIf (0 < currentpage < (disppagenumber - 1)) Then
            Me.NextButton.Enabled = True
            Me.LastIconButton.Enabled = True
            Me.NextIconButton.Enabled = True
            Me.LastButton.Enabled = True
            Me.PreviousButton.Enabled = True
            Me.FirstButton.Enabled = True
            Me.PreviousIconButton.Enabled = True
            Me.FirstIconButton.Enabled = True
        End If
        ' Resets the scroll offset so the new page is shown from its top-left corner instead of
        ' the old page's scroll position.
        Panel1.AutoScrollPosition = New Point(0, 0)
        ' Moves focus off the clicked button onto the panel, so later keyboard or wheel scrolling
        ' acts on the page.
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Steps back one page in pics and recomputes the button state from the new index.
    ''' </summary>
    Private Sub PreviousIconButton_Click(sender As Object, e As EventArgs) Handles PreviousIconButton.Click
        ' Expects currentpage above 0 on entry; the page-0 branch in these handlers disables the
        ' Previous controls so this click does not arrive from the first page.
        currentpage -= 1

        ' The image is read right after the index changes, so the picture and the button state
        ' always describe the same page.
        PictureBox1.Image = pics(currentpage)
        If (currentpage = (disppagenumber - 1)) Then
            Me.NextButton.Enabled = False
            Me.LastIconButton.Enabled = False
            Me.NextIconButton.Enabled = False
            Me.LastButton.Enabled = False

            Me.PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.PreviousIconButton.Enabled = True
            Me.FirstIconButton.Enabled = True
        ElseIf (currentpage = 0) Then
            Me.PreviousButton.Enabled = False
            Me.FirstButton.Enabled = False
            Me.PreviousIconButton.Enabled = False
            Me.FirstIconButton.Enabled = False

            Me.NextButton.Enabled = True
            Me.LastIconButton.Enabled = True
            Me.NextIconButton.Enabled = True
            Me.LastButton.Enabled = True
        ElseIf (0 < currentpage < (disppagenumber - 1)) Then
            Me.NextButton.Enabled = True
            Me.LastIconButton.Enabled = True
            Me.NextIconButton.Enabled = True
            Me.LastButton.Enabled = True
            Me.PreviousButton.Enabled = True
            Me.FirstButton.Enabled = True
            Me.PreviousIconButton.Enabled = True
            Me.FirstIconButton.Enabled = True
        End If
        ' Each move starts the panel at the top again, as in every other handler.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps straight to the final page of pics.
    ''' </summary>
    Private Sub LastButton_Click(sender As Object, e As EventArgs) Handles LastButton.Click
        ' The last index is one less than the page count: with disppagenumber 5 this sets
        ' currentpage to 4.
        currentpage = (disppagenumber - 1)
        PictureBox1.Image = pics(currentpage)
        ' The index was just set to the last page, so this first branch is the one that runs and
        ' the later branches are not reached from this handler.
        If (currentpage = (disppagenumber - 1)) Then
            Me.NextButton.Enabled = False
            Me.LastIconButton.Enabled = False
            Me.NextIconButton.Enabled = False
            Me.LastButton.Enabled = False

            Me.PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.PreviousIconButton.Enabled = True
            Me.FirstIconButton.Enabled = True
        ElseIf (currentpage = 0) Then
            Me.PreviousButton.Enabled = False
            Me.FirstButton.Enabled = False
            Me.PreviousIconButton.Enabled = False
            Me.FirstIconButton.Enabled = False

            Me.NextButton.Enabled = True
            Me.LastIconButton.Enabled = True
            Me.NextIconButton.Enabled = True
            Me.LastButton.Enabled = True
        ElseIf (0 < currentpage < (disppagenumber - 1)) Then
            Me.NextButton.Enabled = True
            Me.LastIconButton.Enabled = True
            Me.NextIconButton.Enabled = True
            Me.LastButton.Enabled = True
            Me.PreviousButton.Enabled = True
            Me.FirstButton.Enabled = True
            Me.PreviousIconButton.Enabled = True
            Me.FirstIconButton.Enabled = True
        End If
        ' The scroll is reset after the buttons are updated, the same order used by every handler
        ' in this class.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Advances one page in the simp_pics set and updates only the simp_ controls.
    ''' </summary>
    Private Sub simp_NextButton_Click(sender As Object, e As EventArgs) Handles simp_NextButton.Click
        ' Expects currentpage below simp_disppagenumber - 1; reaching the last page disables the
        ' simp_ Next and Last controls.
        currentpage = currentpage + 1

        ' The simp_ handlers always read simp_pics, never pics, even though they share currentpage
        ' with the other set.
        PictureBox1.Image = simp_pics(currentpage)

        ' With simp_disppagenumber 3, stepping from index 1 to 2 makes this test true and the
        ' forward controls are disabled.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' This branch disables backward movement when the index is 0.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' A middle page leaves every simp_ control available.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' The panel is the shared container for PictureBox1, so its scroll is reset no matter
        ' which image set is shown.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps to the first simp_pics page.
    ''' </summary>
    Private Sub simp_FirstButton_Click(sender As Object, e As EventArgs) Handles simp_FirstButton.Click
        currentpage = 0

        ' Index 0 is the first entry of simp_pics.
        PictureBox1.Image = simp_pics(currentpage)

        ' The same three-way check as the other handlers, compared against simp_disppagenumber
        ' rather than disppagenumber.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' The backward controls are disabled because the first page has just been reached.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' All eight simp_ controls are enabled here, matching the middle-page rule used
            ' throughout.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' The view is returned to the top of the page after the jump.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Moves back one page in simp_pics.
    ''' </summary>
    Private Sub simp_PreviousButton_Click(sender As Object, e As EventArgs) Handles simp_PreviousButton.Click
        ' Relies on the simp_ Previous controls being disabled at index 0 so the index does not
        ' drop below zero through the buttons.
        currentpage = currentpage - 1

        ' The image for the new index is shown before the buttons are recomputed.
        PictureBox1.Image = simp_pics(currentpage)

        ' Stepping back can land on the last index only if currentpage started past it, which is
        ' the case this branch covers.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' With simp_disppagenumber 4, going back from 1 to 0 reaches this branch and greys out
            ' First and Previous.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' Going back from 3 to 2 in a four-page set lands here and leaves both directions
            ' enabled.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' Each step back shows the page from its top.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' Jumps to the last simp_pics page from the icon-style Last control.
    ''' </summary>
    Private Sub simp_LastIconButton_Click(sender As Object, e As EventArgs) Handles simp_LastIconButton.Click
        ' With simp_disppagenumber 6 the index becomes 5.
        currentpage = (simp_disppagenumber - 1)
        PictureBox1.Image = simp_pics(currentpage)

        ' Since the index was just set to the last page, this branch is always the one taken here.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' These lines are present for symmetry with the other handlers and use the same
            ' first-page layout.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' Scrolls back to the origin before handing focus to the panel.
        Panel1.AutoScrollPosition = New Point(0, 0)

        Panel1.Focus()
    End Sub


    ''' <summary>
    ''' The icon-style Next control for simp_pics, doing the same work as simp_NextButton.
    ''' </summary>
    Private Sub simp_NextIconButton_Click(sender As Object, e As EventArgs) Handles simp_NextIconButton.Click
        ' Adds one to the shared index; the forward controls are disabled on the last page so this
        ' stays in range.
        currentpage = currentpage + 1

        ' Shows the next entry of simp_pics.
        PictureBox1.Image = simp_pics(currentpage)

        ' Reaching simp_disppagenumber - 1 disables all four forward controls at once, both the
        ' text and the icon variants.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' The first-page layout disables all four backward controls together.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' Both directions stay open away from the ends.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' Starts the new page at its top-left corner.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' The icon-style First control for simp_pics, matching simp_FirstButton.
    ''' </summary>
    Private Sub simp_FirstIconButton_Click(sender As Object, e As EventArgs) Handles simp_FirstIconButton.Click
        ' Index 0 is the first page.
        currentpage = 0

        ' Shows the first simp_pics page.
        PictureBox1.Image = simp_pics(currentpage)

        ' Checked before the page-0 test, so the last-page layout has priority when both match.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' The backward controls are greyed out on the first page.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' The middle-page branch enables every simp_ control.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' Resets the scroll and moves focus to the panel, as in the other handlers.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' The icon-style Previous control for simp_pics, matching simp_PreviousButton.
    ''' </summary>
    Private Sub simp_PreviousIconButton_Click(sender As Object, e As EventArgs) Handles simp_PreviousIconButton.Click
        ' Decrements the shared index and depends on the page-0 branch disabling this control at
        ' the start.
        currentpage = currentpage - 1

        ' Shows the page at the new index.
        PictureBox1.Image = simp_pics(currentpage)

        ' The end-of-set check compares against simp_disppagenumber.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' Going back from index 1 to 0 lands in this branch.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' For example, with simp_disppagenumber 5, going back from index 3 to 2 enables all
            ' eight simp_ controls.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' Shows the previous page from its top edge.
        Panel1.AutoScrollPosition = New Point(0, 0)
        Panel1.Focus()
    End Sub

    ''' <summary>
    ''' The text-style Last control for simp_pics, matching simp_LastIconButton.
    ''' </summary>
    Private Sub simp_LastButton_Click(sender As Object, e As EventArgs) Handles simp_LastButton.Click
        ' Sets the index to the last entry, for example 2 when simp_disppagenumber is 3.
        currentpage = (simp_disppagenumber - 1)
        ' Shows that final simp_pics page.
        PictureBox1.Image = simp_pics(currentpage)

        ' The index was set to the last page just above, so this branch is the one that runs.
        If (currentpage = (simp_disppagenumber - 1)) Then

            Me.simp_NextButton.Enabled = False
            Me.simp_LastIconButton.Enabled = False
            Me.simp_NextIconButton.Enabled = False
            Me.simp_LastButton.Enabled = False

            Me.simp_PreviousButton.Enabled = True ' WE WOULD BE ON THE LAST PAGE FOLLOWING A PREVIOUS 
            Me.simp_FirstButton.Enabled = True ' CLICK AND ENABLE THE PREVIOUS AND FIRST BUTTON
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True

        ElseIf (currentpage = 0) Then

            ' The first-page layout, kept here as in every handler.
            Me.simp_PreviousButton.Enabled = False
            Me.simp_FirstButton.Enabled = False
            Me.simp_PreviousIconButton.Enabled = False
            Me.simp_FirstIconButton.Enabled = False

            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

        ElseIf (0 < currentpage < (simp_disppagenumber - 1)) Then

            ' The middle-page layout that enables all eight simp_ controls.
            Me.simp_NextButton.Enabled = True
            Me.simp_LastIconButton.Enabled = True
            Me.simp_NextIconButton.Enabled = True
            Me.simp_LastButton.Enabled = True

            Me.simp_PreviousButton.Enabled = True
            Me.simp_FirstButton.Enabled = True
            Me.simp_PreviousIconButton.Enabled = True
            Me.simp_FirstIconButton.Enabled = True
        End If

        ' Returns the panel to the top of the final page before focusing it.
        Panel1.AutoScrollPosition = New Point(0, 0)

        Panel1.Focus()
    End Sub

End Class
