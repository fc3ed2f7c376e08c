' Gives LicenseForm a nested set of shared one-line helpers. Each takes its target as Object,
' casts it with CType to the Windows Forms type that owns the member, and then sets a property,
' reads a property, calls a method, or attaches or detaches an event handler. None of the helpers
' keeps state of its own: everything they change lives on the objects passed in. The exceptions
' are GetCommonFormIcon, which asks CommonForm.CommonClass for an icon, and CompareStrings and
' ConvertToDouble, which are pure conversions. Many helpers share an identical body and differ
' only in their numeric suffix, so editing one leaves its twins unchanged. The usual Windows Forms
' ordering rules still hold through them: ResumeLayout balances an earlier SuspendLayout, EndInit
' closes an earlier BeginInit, and each Remove/Add handler pair lets a caller detach before
' attaching so a delegate is not subscribed twice.
Partial Class LicenseForm
    Inherits System.Windows.Forms.Form

    Partial Friend Class ControlAccessors
        ''' <summary>
        ''' Passing Nothing makes CType yield Nothing, so the assignment throws
        ''' NullReferenceException. Passing an object that is not a Control throws
        ''' InvalidCastException. The same two failures apply to every helper below that casts its
        ''' first argument. Location is the top-left corner in the parent's client coordinates; for
        ''' example, Point(12, 40) puts the control 12 pixels from the parent's left edge and 40
        ''' pixels down.
        ''' </summary>
        Friend Shared Sub SetControlLocation24(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        ''' <summary>
        ''' Name is the key the parent's Controls collection uses for string lookups such as
        ''' Controls("name") or Controls.Find. It is independent of whatever variable or field holds
        ''' the control.
        ''' </summary>
        Friend Shared Sub SetControlName25(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        ''' <summary>
        ''' Size sets Width and Height in one assignment. For a label whose AutoSize is set to True,
        ''' the measured size of its text replaces this value.
        ''' </summary>
        Friend Shared Sub SetControlSize25(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        ''' <summary>
        ''' TabIndex orders keyboard focus only among siblings inside the same parent, lowest value
        ''' first. Numbering across different containers has no effect on each other.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex24(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' The cast is to ButtonBase rather than Button, so check boxes and radio buttons are
        ''' accepted too. A plain Control that is not a ButtonBase fails the cast even though
        ''' Control also has a Text property.
        ''' </summary>
        Friend Shared Sub SetButtonText7(k As Object, l As String)
            CType(k,System.Windows.Forms.ButtonBase).Text = l
        End Sub
        ''' <summary>
        ''' When True, the button paints its background from the current visual style. When False,
        ''' it paints with its BackColor.
        ''' </summary>
        Friend Shared Sub SetButtonVisualStyle(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = l
        End Sub
        ''' <summary>
        ''' Anchor keeps the chosen edges at a fixed distance from the parent's matching edges as
        ''' the parent resizes. For example, Top Or Right keeps a button pinned to the upper-right
        ''' corner while the form widens.
        ''' </summary>
        Friend Shared Sub SetControlAnchor16(k As Object, l As System.Windows.Forms.AnchorStyles)
            CType(k,System.Windows.Forms.Control).Anchor = l
        End Sub
        ''' <summary>
        ''' The cast is to Label, so a LinkLabel also passes because it derives from Label. With
        ''' AutoSize True, the label's size follows its text and font, and a Size set through
        ''' SetControlSize25 is overridden.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize6(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Label).AutoSize = l
        End Sub
        ''' <summary>
        ''' BorderStyle chooses between None, FixedSingle and Fixed3D. A border also makes the
        ''' label's bounds visible, which shows how TextAlign places the text inside them.
        ''' </summary>
        Friend Shared Sub SetLabelBorderStyle(k As Object, l As System.Windows.Forms.BorderStyle)
            CType(k,System.Windows.Forms.Label).BorderStyle = l
        End Sub
        ''' <summary>
        ''' Same body as SetControlLocation24. Only the suffix differs, so each call site keeps its
        ''' own entry point.
        ''' </summary>
        Friend Shared Sub SetControlLocation25(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName26(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize26(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex25(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' Label text is drawn inside the label's bounds. When AutoSize is False and the text is
        ''' longer than the width, the text is clipped or wrapped rather than resizing the label.
        ''' </summary>
        Friend Shared Sub SetLabelText4(k As Object, l As String)
            CType(k,System.Windows.Forms.Label).Text = l
        End Sub
        ''' <summary>
        ''' TextAlign only moves text within the label's bounds. It is visible only when the label
        ''' is larger than its text, meaning AutoSize is False (SetLabelAutoSize6 can set that) or
        ''' the label has been given a fixed size. For example, MiddleCenter in a 200 x 40 label
        ''' centres a short caption both ways.
        ''' </summary>
        Friend Shared Sub SetLabelTextAlign(k As Object, l As System.Drawing.ContentAlignment)
            CType(k,System.Windows.Forms.Label).TextAlign = l
        End Sub
        ''' <summary>
        ''' ColumnHeadersHeightSizeMode decides whether the header row keeps a fixed height, lets
        ''' the user drag it, or is sized by the grid to fit the header text. In AutoSize mode, the
        ''' grid computes the height itself.
        ''' </summary>
        Friend Shared Sub SetGridColumnHeadersHeightSizeMode2(k As Object, l As System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode)
            CType(k,System.Windows.Forms.DataGridView).ColumnHeadersHeightSizeMode = l
        End Sub
        ''' <summary>
        ''' EditMode decides what puts a cell into edit mode: entering the cell, a keystroke, F2, or
        ''' only code. With EditProgrammatically, cells open for editing only when code calls
        ''' BeginEdit.
        ''' </summary>
        Friend Shared Sub SetGridEditMode(k As Object, l As System.Windows.Forms.DataGridViewEditMode)
            CType(k,System.Windows.Forms.DataGridView).EditMode = l
        End Sub
        Friend Shared Sub SetControlLocation32(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName32(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        ''' <summary>
        ''' Returns the grid's RowTemplate. Changing its Height through SetGridRowHeight affects
        ''' rows the grid creates afterwards; rows already present keep their current height.
        ''' </summary>
        Friend Shared Function GetGridRowTemplate2(k As Object) As System.Windows.Forms.DataGridViewRow
            Return CType(k,System.Windows.Forms.DataGridView).RowTemplate
        End Function
        ''' <summary>
        ''' The cast is to DataGridViewRow, not DataGridView. It therefore expects the row returned
        ''' by GetGridRowTemplate2 or a single row, and passing the grid itself throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared Sub SetGridRowHeight(k As Object, l As Integer)
            CType(k,System.Windows.Forms.DataGridViewRow).Height = l
        End Sub
        ''' <summary>
        ''' Same body as the other SetControlSize helpers. The size is in pixels before any
        ''' automatic scaling that AutoScaleDimensions and AutoScaleMode apply later.
        ''' </summary>
        Friend Shared Sub SetControlSize32(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex32(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' Sets the location for a second group of controls. Its body is the same as
        ''' SetControlLocation24 and SetControlLocation32.
        ''' </summary>
        Friend Shared Sub SetControlLocation42(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName42(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize42(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex42(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' An ampersand in the text marks the next character as a keyboard mnemonic while
        ''' UseMnemonic is True. For example, "&amp;OK" shows OK with the O underlined, and Alt+O
        ''' clicks the button.
        ''' </summary>
        Friend Shared Sub SetButtonText22(k As Object, l As String)
            CType(k,System.Windows.Forms.ButtonBase).Text = l
        End Sub
        ''' <summary>
        ''' Same effect as SetButtonVisualStyle, kept as a separate helper for another button.
        ''' </summary>
        Friend Shared Sub SetButtonVisualStyle2(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = l
        End Sub
        Friend Shared Sub SetControlLocation52(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName52(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize52(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex52(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' Text setter for a third button, again cast to ButtonBase so any button-like control is
        ''' accepted.
        ''' </summary>
        Friend Shared Sub SetButtonText32(k As Object, l As String)
            CType(k,System.Windows.Forms.ButtonBase).Text = l
        End Sub
        Friend Shared Sub SetButtonVisualStyle3(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = l
        End Sub
        Friend Shared Sub SetControlLocation62(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName62(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize62(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex62(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' The cast is to ListView, so this fails for any other control. False selects the current
        ''' state-image drawing behaviour instead of the one kept for older applications.
        ''' </summary>
        Friend Shared Sub SetListCompatibleStateImageBehavior(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.ListView).UseCompatibleStateImageBehavior = l
        End Sub
        ''' <summary>
        ''' View chooses LargeIcon, Details, SmallIcon, List or Tile. Column headers appear only in
        ''' Details view, so columns added to the list stay hidden in the other views.
        ''' </summary>
        Friend Shared Sub SetListView(k As Object, l As System.Windows.Forms.View)
            CType(k,System.Windows.Forms.ListView).View = l
        End Sub
        ''' <summary>
        ''' Returns the named system colour rather than raw components, so the receiving control
        ''' reports Color.IsNamedColor as True. It takes no target and can be called at any time.
        ''' </summary>
        Friend Shared Function GetAliceBlueColor3() as System.Drawing.Color
            Return System.Drawing.Color.AliceBlue
        End Function
        ''' <summary>
        ''' The cast is to TextBoxBase, so a RichTextBox is accepted as well as a TextBox. A
        ''' read-only text box otherwise paints with the system control colour; an explicit
        ''' BackColor set here overrides that.
        ''' </summary>
        Friend Shared Sub SetTextBoxBackColor(k As Object, l As System.Drawing.Color)
            CType(k,System.Windows.Forms.TextBoxBase).BackColor = l
        End Sub
        Friend Shared Sub SetControlLocation72(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        ''' <summary>
        ''' The cast here is to TextBox, so a RichTextBox would fail even though SetTextBoxBackColor
        ''' accepts one. Without Multiline, the box keeps a single-line height set by its font, and
        ''' the height given through SetControlSize72 does not take effect.
        ''' </summary>
        Friend Shared Sub SetTextBoxMultiline3(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.TextBox).Multiline = l
        End Sub
        Friend Shared Sub SetControlName72(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        ''' <summary>
        ''' ReadOnly stops the user from typing but still allows selecting and copying. Code can
        ''' still change the text through SetTextBoxText.
        ''' </summary>
        Friend Shared Sub SetTextBoxReadOnly(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.TextBoxBase).ReadOnly = l
        End Sub
        Friend Shared Sub SetControlSize72(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        ''' <summary>
        ''' TabIndex still matters for a read-only text box, because it can take focus so its text
        ''' can be selected.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex72(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' In a multiline TextBox, lines must be separated by CR LF (vbCrLf) to appear on separate
        ''' lines. A bare line feed is not shown as a break. Assigning Text also raises TextChanged,
        ''' so a handler attached through AddControlTextChangedHandler runs on this call.
        ''' </summary>
        Friend Shared Sub SetTextBoxText(k As Object, l As String)
            CType(k,System.Windows.Forms.TextBox).Text = l
        End Sub
        ''' <summary>
        ''' Same body as SetLabelAutoSize6. With True, any Size given to the same label is replaced
        ''' by the measured text size.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize22(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Label).AutoSize = l
        End Sub
        Friend Shared Sub SetControlLocation82(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName82(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize82(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex82(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' Text for a second label. The label's AutoSize setting decides whether the label grows to
        ''' fit or the text is clipped.
        ''' </summary>
        Friend Shared Sub SetLabelText22(k As Object, l As String)
            CType(k,System.Windows.Forms.Label).Text = l
        End Sub
        Friend Shared Sub SetLabelAutoSize32(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Label).AutoSize = l
        End Sub
        Friend Shared Sub SetControlLocation92(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName92(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize92(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex92(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' Text for a third label. The behaviour and failure modes are the same as SetLabelText4
        ''' and SetLabelText22.
        ''' </summary>
        Friend Shared Sub SetLabelText32(k As Object, l As String)
            CType(k,System.Windows.Forms.Label).Text = l
        End Sub
        Friend Shared Sub SetLabelAutoSize42(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Label).AutoSize = l
        End Sub
        Friend Shared Sub SetControlLocation102(k As Object, l As System.Drawing.Point)
            CType(k,System.Windows.Forms.Control).Location = l
        End Sub
        Friend Shared Sub SetControlName102(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        Friend Shared Sub SetControlSize102(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Control).Size = l
        End Sub
        Friend Shared Sub SetControlTabIndex102(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).TabIndex = l
        End Sub
        ''' <summary>
        ''' AutoScaleDimensions records the size, in the unit chosen by AutoScaleMode, that the
        ''' layout was designed at. The form compares it with the current value and scales child
        ''' sizes and locations by the ratio. For example, with Dpi mode, a value of 96 x 96 run on
        ''' a 120 DPI display scales by 120 / 96 = 1.25 in each direction.
        ''' </summary>
        Friend Shared Sub SetAutoScaleDimensions(k As Object, l As System.Drawing.SizeF)
            CType(k,System.Windows.Forms.ContainerControl).AutoScaleDimensions = l
        End Sub
        ''' <summary>
        ''' AutoScaleMode chooses what AutoScaleDimensions is measured in: Font, Dpi, Inherit or
        ''' None. None turns the scaling step off, so the designed pixel sizes are used unchanged.
        ''' </summary>
        Friend Shared Sub SetAutoScaleMode(k As Object, l As System.Windows.Forms.AutoScaleMode)
            CType(k,System.Windows.Forms.ContainerControl).AutoScaleMode = l
        End Sub
        ''' <summary>
        ''' ClientSize excludes the title bar and borders, so the form's outer Size ends up larger
        ''' by the frame thickness. The cast is to Form, so passing another container fails.
        ''' </summary>
        Friend Shared Sub SetFormClientSize(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Form).ClientSize = l
        End Sub
        ''' <summary>
        ''' Returns the live collection of children. Adding to it through AddControlToCollection19
        ''' changes the control tree immediately.
        ''' </summary>
        Friend Shared Function GetControlControls(k As Object) As System.Windows.Forms.Control.ControlCollection
            Return CType(k,System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Add appends to the end of the collection, which puts the new child at the bottom of the
        ''' z-order. Docked children are laid out in reverse z-order, so changing the order of Add
        ''' calls can change which docked control gets an edge first. Adding a control that already
        ''' has a parent moves it here.
        ''' </summary>
        Friend Shared Sub AddControlToCollection19(k As Object, l As System.Windows.Forms.Control)
            CType(k,System.Windows.Forms.Control.ControlCollection).Add(l)
        End Sub
        ''' <summary>
        ''' Same body as GetControlControls. The collection returned belongs to whichever control is
        ''' passed, including a SplitterPanel from GetSplitPanel1 or GetSplitPanel2.
        ''' </summary>
        Friend Shared Function GetControlControls2(k As Object) As System.Windows.Forms.Control.ControlCollection
            Return CType(k,System.Windows.Forms.Control).Controls
        End Function
        Friend Shared Sub AddControlToCollection22(k As Object, l As System.Windows.Forms.Control)
            CType(k,System.Windows.Forms.Control.ControlCollection).Add(l)
        End Sub
        ''' <summary>
        ''' ResourceManager.GetObject returns Nothing when no resource has the given name. The
        ''' result is typed Object, so it must become an Icon before SetFormIcon can take it.
        ''' </summary>
        Friend Shared Function GetResourceObject(k As Object, l As String) As Object
            Return CType(k,System.Resources.ResourceManager).GetObject(l)
        End Function
        ''' <summary>
        ''' Form.Icon is shown in the title bar and on the taskbar button. The cast is to Form, so
        ''' only a form can be passed.
        ''' </summary>
        Friend Shared Sub SetFormIcon(k As Object, l As System.Drawing.Icon)
            CType(k,System.Windows.Forms.Form).Icon = l
        End Sub
        ''' <summary>
        ''' MaximizeBox False removes the maximize button only. The form can still be resized by its
        ''' border unless its border style is fixed.
        ''' </summary>
        Friend Shared Sub SetFormMaximizeBox(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Form).MaximizeBox = l
        End Sub
        ''' <summary>
        ''' MinimumSize applies to the outer size including the frame, unlike ClientSize. If the
        ''' form's current size is smaller, it grows to meet the minimum.
        ''' </summary>
        Friend Shared Sub SetFormMinimumSize(k As Object, l As System.Drawing.Size)
            CType(k,System.Windows.Forms.Form).MinimumSize = l
        End Sub
        Friend Shared Sub SetControlName112(k As Object, l As String)
            CType(k,System.Windows.Forms.Control).Name = l
        End Sub
        ''' <summary>
        ''' StartPosition only matters before the form is first shown. Setting it afterwards does
        ''' not move an already visible form.
        ''' </summary>
        Friend Shared Sub SetFormStartPosition(k As Object, l As System.Windows.Forms.FormStartPosition)
            CType(k,System.Windows.Forms.Form).StartPosition = l
        End Sub
        ''' <summary>
        ''' Form.Text is the caption in the title bar.
        ''' </summary>
        Friend Shared Sub SetFormText(k As Object, l As String)
            CType(k,System.Windows.Forms.Form).Text = l
        End Sub
        ''' <summary>
        ''' ResumeLayout lowers the suspend count left by an earlier SuspendLayout on the same
        ''' control. With True, any layout deferred in the meantime runs once the count reaches
        ''' zero. With False, only the count is lowered, and layout waits for a later PerformLayout
        ''' such as PerformControlLayout.
        ''' </summary>
        Friend Shared Sub ResumeControlLayout(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout2(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' Panel1 is the left panel for a vertical splitter or the top panel for a horizontal one.
        ''' The property returns the same panel object on every call for a given container.
        ''' </summary>
        Friend Shared Function GetSplitPanel1(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel1
        End Function
        Friend Shared Sub ResumeControlLayout3(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' Panel2 is the right or bottom panel, the one on the far side of SplitterDistance.
        ''' </summary>
        Friend Shared Function GetSplitPanel2(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel2
        End Function
        Friend Shared Sub ResumeControlLayout4(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout5(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout6(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' The cast is to ISupportInitialize. An object that does not implement it throws
        ''' InvalidCastException. EndInit applies settings held back since the matching BeginInit on
        ''' the same object, so it must follow that BeginInit.
        ''' </summary>
        Friend Shared Sub EndInitComponent(k As Object)
            CType(k,System.ComponentModel.ISupportInitialize).EndInit()
        End Sub
        Friend Shared Sub ResumeControlLayout7(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' PerformLayout lays the control out immediately. While the control's layout is still
        ''' suspended, the request is only recorded and runs on the final ResumeLayout.
        ''' </summary>
        Friend Shared Sub PerformControlLayout(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        ''' <summary>
        ''' Same lookup as GetSplitPanel1. The panel is typically passed to a ResumeControlLayout
        ''' helper to resume layout suspended on the panel itself.
        ''' </summary>
        Friend Shared Function GetSplitPanel1Again(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel1
        End Function
        Friend Shared Sub ResumeControlLayout8(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' Another copy of the Panel1 lookup. Calling it on a container that is not a
        ''' SplitContainer throws InvalidCastException.
        ''' </summary>
        Friend Shared Function GetSplitPanel1Again2(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel1
        End Function
        Friend Shared Sub PerformControlLayout2(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        Friend Shared Function GetSplitPanel2Again(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel2
        End Function
        Friend Shared Sub ResumeControlLayout9(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' Another copy of the Panel2 lookup. The body is the same as GetSplitPanel2 and
        ''' GetSplitPanel2Again.
        ''' </summary>
        Friend Shared Function GetSplitPanel2Again2(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel2
        End Function
        Friend Shared Sub PerformControlLayout3(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        Friend Shared Sub ResumeControlLayout10(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout11(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout12(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Function GetSplitPanel1Again3(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel1
        End Function
        Friend Shared Sub ResumeControlLayout13(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Function GetSplitPanel2Again3(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel2
        End Function
        Friend Shared Sub ResumeControlLayout14(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout15(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout16(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' Same body as EndInitComponent. It is meant for a different object that also implements
        ''' ISupportInitialize.
        ''' </summary>
        Friend Shared Sub EndInitComponent2(k As Object)
            CType(k,System.ComponentModel.ISupportInitialize).EndInit()
        End Sub
        Friend Shared Sub ResumeControlLayout17(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub PerformControlLayout4(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        Friend Shared Function GetSplitPanel1Again4(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel1
        End Function
        Friend Shared Sub ResumeControlLayout18(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Function GetSplitPanel1Again5(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel1
        End Function
        Friend Shared Sub PerformControlLayout5(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        Friend Shared Function GetSplitPanel2Again4(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel2
        End Function
        Friend Shared Sub ResumeControlLayout19(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Function GetSplitPanel2Again5(k As Object) As System.Windows.Forms.SplitterPanel
            Return CType(k,System.Windows.Forms.SplitContainer).Panel2
        End Function
        Friend Shared Sub PerformControlLayout6(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        Friend Shared Sub ResumeControlLayout20(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub ResumeControlLayout21(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        ''' <summary>
        ''' Third EndInit helper. Each EndInit should match exactly one BeginInit on the same
        ''' object.
        ''' </summary>
        Friend Shared Sub EndInitComponent3(k As Object)
            CType(k,System.ComponentModel.ISupportInitialize).EndInit()
        End Sub
        Friend Shared Sub ResumeControlLayout22(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).ResumeLayout(l)
        End Sub
        Friend Shared Sub PerformControlLayout7(k As Object)
            CType(k,System.Windows.Forms.Control).PerformLayout()
        End Sub
        ''' <summary>
        ''' RemoveHandler with a delegate that is not attached changes nothing. Calling this before
        ''' AddControlClickHandler therefore does no harm the first time, and on later calls it
        ''' keeps the same handler from being attached twice and running twice per click. A delegate
        ''' created again from the same method and target compares equal, so it removes the earlier
        ''' one.
        ''' </summary>
        Friend Shared Sub RemoveControlClickHandler(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler(k As Object, l As System.EventHandler)
            ' AddHandler appends to the event's invocation list. Handlers run in the order added,
            ' once for each time they were added.
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler2(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler2(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler3(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler3(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        ''' <summary>
        ''' LostFocus and GotFocus follow keyboard focus directly, at a lower level than the Enter
        ''' and Leave events.
        ''' </summary>
        Friend Shared Sub RemoveControlLostFocusHandler(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).LostFocus, l
        End Sub
        Friend Shared Sub RemoveControlGotFocusHandler(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).GotFocus, l
        End Sub
        ''' <summary>
        ''' SelectionChanged also fires when code changes the selection or the rows change, not only
        ''' on user clicks. A handler attached here can therefore run while the grid is being
        ''' filled.
        ''' </summary>
        Friend Shared Sub RemoveGridSelectionChangedHandler(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).SelectionChanged, l
        End Sub
        ''' <summary>
        ''' CurrentCellDirtyStateChanged fires as soon as the current cell's value is edited but not
        ''' yet committed. CellValueChanged for the same edit fires only after the commit, which for
        ''' a check-box cell usually waits until the cell loses focus unless a handler calls
        ''' CommitEdit.
        ''' </summary>
        Friend Shared Sub RemoveGridCurrentCellDirtyHandler(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).CurrentCellDirtyStateChanged, l
        End Sub
        ''' <summary>
        ''' CellValueChanged passes the column and row indexes in its event arguments. RowIndex can
        ''' be -1 when a column header cell's value changes, so a handler that indexes Rows must
        ''' allow for that.
        ''' </summary>
        Friend Shared Sub RemoveGridCellValueChangedHandler(k As Object, l As System.Windows.Forms.DataGridViewCellEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).CellValueChanged, l
        End Sub
        ''' <summary>
        ''' ColumnWidthChanged fires for user drags and for code that sets Width, such as
        ''' SetColumnWidth through SetColumnWidth3. A handler attached here also runs during those
        ''' programmatic changes.
        ''' </summary>
        Friend Shared Sub RemoveGridColumnWidthChangedHandler(k As Object, l As System.Windows.Forms.DataGridViewColumnEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).ColumnWidthChanged, l
        End Sub
        ''' <summary>
        ''' Counterpart of RemoveControlLostFocusHandler. A delegate added twice without a removal
        ''' in between runs twice for each focus change.
        ''' </summary>
        Friend Shared Sub AddControlLostFocusHandler(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).LostFocus, l
        End Sub
        Friend Shared Sub AddControlGotFocusHandler(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).GotFocus, l
        End Sub
        ''' <summary>
        ''' Counterpart of RemoveGridSelectionChangedHandler. Both the add and the remove cast to
        ''' DataGridView, so they must receive the same grid object to balance.
        ''' </summary>
        Friend Shared Sub AddGridSelectionChangedHandler(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).SelectionChanged, l
        End Sub
        Friend Shared Sub AddGridCurrentCellDirtyHandler(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).CurrentCellDirtyStateChanged, l
        End Sub
        ''' <summary>
        ''' Counterpart of RemoveGridCellValueChangedHandler. The delegate type is
        ''' DataGridViewCellEventHandler, not EventHandler, because the event carries cell
        ''' coordinates.
        ''' </summary>
        Friend Shared Sub AddGridCellValueChangedHandler(k As Object, l As System.Windows.Forms.DataGridViewCellEventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).CellValueChanged, l
        End Sub
        ''' <summary>
        ''' Counterpart of RemoveGridColumnWidthChangedHandler. The handler receives the resized
        ''' column in its event arguments.
        ''' </summary>
        Friend Shared Sub AddGridColumnWidthChangedHandler(k As Object, l As System.Windows.Forms.DataGridViewColumnEventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).ColumnWidthChanged, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler4(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler4(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        ''' <summary>
        ''' Second set of grid handler removers with the same bodies as the first. It works on
        ''' whatever grid is passed, so two grids can each have their own handlers wired through
        ''' separate helpers.
        ''' </summary>
        Friend Shared Sub RemoveGridSelectionChangedHandler2(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).SelectionChanged, l
        End Sub
        Friend Shared Sub RemoveGridCurrentCellDirtyHandler2(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).CurrentCellDirtyStateChanged, l
        End Sub
        Friend Shared Sub RemoveGridCellValueChangedHandler2(k As Object, l As System.Windows.Forms.DataGridViewCellEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).CellValueChanged, l
        End Sub
        Friend Shared Sub RemoveGridColumnWidthChangedHandler2(k As Object, l As System.Windows.Forms.DataGridViewColumnEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.DataGridView).ColumnWidthChanged, l
        End Sub
        ''' <summary>
        ''' Second set of grid handler adders, pairing one for one with the removers just above.
        ''' </summary>
        Friend Shared Sub AddGridSelectionChangedHandler2(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).SelectionChanged, l
        End Sub
        Friend Shared Sub AddGridCurrentCellDirtyHandler2(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).CurrentCellDirtyStateChanged, l
        End Sub
        Friend Shared Sub AddGridCellValueChangedHandler2(k As Object, l As System.Windows.Forms.DataGridViewCellEventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).CellValueChanged, l
        End Sub
        Friend Shared Sub AddGridColumnWidthChangedHandler2(k As Object, l As System.Windows.Forms.DataGridViewColumnEventHandler)
            AddHandler CType(k,System.Windows.Forms.DataGridView).ColumnWidthChanged, l
        End Sub
        ''' <summary>
        ''' Another Click remove/add pair. The same rule holds: removing an unattached delegate does
        ''' nothing, and each add appends one more invocation.
        ''' </summary>
        Friend Shared Sub RemoveControlClickHandler5(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler5(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler6(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler6(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler7(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler7(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler8(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler8(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub RemoveControlClickHandler9(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        Friend Shared Sub AddControlClickHandler9(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).Click, l
        End Sub
        ''' <summary>
        ''' SplitterMoved fires after the splitter has finished moving. The SplitterEventArgs carry
        ''' the new splitter position in SplitX and SplitY.
        ''' </summary>
        Friend Shared Sub RemoveSplitterMovedHandler(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        Friend Shared Sub AddSplitterMovedHandler(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            AddHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        Friend Shared Sub RemoveSplitterMovedHandler2(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        Friend Shared Sub AddSplitterMovedHandler2(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            AddHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        Friend Shared Sub RemoveSplitterMovedHandler3(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        Friend Shared Sub AddSplitterMovedHandler3(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            AddHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        ''' <summary>
        ''' Navigating fires before the WebBrowser loads a URL. A handler can read e.Url for the
        ''' target and set e.Cancel to True to stop the navigation.
        ''' </summary>
        Friend Shared Sub RemoveWebBrowserNavigatingHandler(k As Object, l As System.Windows.Forms.WebBrowserNavigatingEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.WebBrowser).Navigating, l
        End Sub
        Friend Shared Sub AddWebBrowserNavigatingHandler(k As Object, l As System.Windows.Forms.WebBrowserNavigatingEventHandler)
            AddHandler CType(k,System.Windows.Forms.WebBrowser).Navigating, l
        End Sub
        ''' <summary>
        ''' TextChanged fires for assignments made in code as well as for typing. Text set through
        ''' helpers such as SetTextBoxText or SetLabelText4 after attaching will run the handler.
        ''' </summary>
        Friend Shared Sub RemoveControlTextChangedHandler(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).TextChanged, l
        End Sub
        Friend Shared Sub AddControlTextChangedHandler(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).TextChanged, l
        End Sub
        ''' <summary>
        ''' Fourth SplitterMoved pair. The cast is to SplitContainer, so passing one of its panels
        ''' instead of the container fails.
        ''' </summary>
        Friend Shared Sub RemoveSplitterMovedHandler4(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        Friend Shared Sub AddSplitterMovedHandler4(k As Object, l As System.Windows.Forms.SplitterEventHandler)
            AddHandler CType(k,System.Windows.Forms.SplitContainer).SplitterMoved, l
        End Sub
        ''' <summary>
        ''' Second Navigating pair, with the same body as the first. It is cast to WebBrowser, so
        ''' any other control throws InvalidCastException.
        ''' </summary>
        Friend Shared Sub RemoveWebBrowserNavigatingHandler2(k As Object, l As System.Windows.Forms.WebBrowserNavigatingEventHandler)
            RemoveHandler CType(k,System.Windows.Forms.WebBrowser).Navigating, l
        End Sub
        Friend Shared Sub AddWebBrowserNavigatingHandler2(k As Object, l As System.Windows.Forms.WebBrowserNavigatingEventHandler)
            AddHandler CType(k,System.Windows.Forms.WebBrowser).Navigating, l
        End Sub
        Friend Shared Sub RemoveControlTextChangedHandler2(k As Object, l As System.EventHandler)
            RemoveHandler CType(k,System.Windows.Forms.Control).TextChanged, l
        End Sub
        Friend Shared Sub AddControlTextChangedHandler2(k As Object, l As System.EventHandler)
            AddHandler CType(k,System.Windows.Forms.Control).TextChanged, l
        End Sub
        ''' <summary>
        ''' Visible False hides the control and all its children. A control reports Visible False
        ''' while its parent is hidden, even if its own flag is True.
        ''' </summary>
        Friend Shared Sub SetControlVisible3(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).Visible = l
        End Sub
        ''' <summary>
        ''' Returns whatever CommonForm.CommonClass.SetFormIcon returns. The value reaches a form
        ''' only when the caller passes it to SetFormIcon2.
        ''' </summary>
        Friend Shared Function GetCommonFormIcon() as System.Drawing.Icon
            Return CommonForm.CommonClass.SetFormIcon()
        End Function
        Friend Shared Sub SetFormIcon2(k As Object, l As System.Drawing.Icon)
            CType(k,System.Windows.Forms.Form).Icon = l
        End Sub
        ''' <summary>
        ''' Enabled False greys out the control and every child, and a disabled control neither
        ''' takes focus nor raises Click.
        ''' </summary>
        Friend Shared Sub SetControlEnabled(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).Enabled = l
        End Sub
        Friend Shared Sub SetControlEnabled2(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).Enabled = l
        End Sub
        ''' <summary>
        ''' Wraps StrComp, which returns -1, 0 or 1. When the third argument is True, comparison is
        ''' textual and ignores case under the current culture; when False, it is binary by
        ''' character code. For example, "abc" against "ABC" gives 0 with True but 1 with False,
        ''' because 'a' (97) is greater than 'A' (65). StrComp treats Nothing like an empty string.
        ''' </summary>
        Friend Shared Function CompareStrings(k As String, l As String, m As Boolean) As Integer
            Return StrComp(k, l, If(m, CompareMethod.Text, CompareMethod.Binary))
        End Function
        Friend Shared Sub SetControlVisible22(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).Visible = l
        End Sub
        Friend Shared Sub SetControlVisible32(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).Visible = l
        End Sub
        Friend Shared Sub SetControlVisible4(k As Object, l As Boolean)
            CType(k,System.Windows.Forms.Control).Visible = l
        End Sub
        ''' <summary>
        ''' Returns the live TabPages collection. Removing through RemoveTabPageAt changes what the
        ''' tab strip shows immediately.
        ''' </summary>
        Friend Shared Function GetTabControlTabPages(k As Object) As System.Windows.Forms.TabControl.TabPageCollection
            Return CType(k,System.Windows.Forms.TabControl).TabPages
        End Function
        ''' <summary>
        ''' RemoveAt shifts later pages down. For example, removing index 1 from pages A, B, C
        ''' leaves A, C with C now at index 1, so a loop removing several pages must go from the
        ''' highest index down. An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Friend Shared Sub RemoveTabPageAt(k As Object, l As Integer)
            CType(k,System.Windows.Forms.TabControl.TabPageCollection).RemoveAt(l)
        End Sub
        ''' <summary>
        ''' Select has no effect when the control cannot currently be selected, for example when it
        ''' is hidden or disabled.
        ''' </summary>
        Friend Shared Sub SelectControl(k As Object)
            CType(k,System.Windows.Forms.Control).[Select]()
        End Sub
        ''' <summary>
        ''' Width is the outer width in pixels, including borders. It reflects any scaling already
        ''' applied by AutoScaleMode.
        ''' </summary>
        Friend Shared Function GetControlWidth(k As Object) As Integer
            Return CType(k,System.Windows.Forms.Control).Width
        End Function
        Friend Shared Function GetControlWidth2(k As Object) As Integer
            Return CType(k,System.Windows.Forms.Control).Width
        End Function
        ''' <summary>
        ''' Left moves only the x coordinate and keeps Top. With GetControlWidth, a caller can
        ''' centre a control: a 100-pixel-wide child in a 500-pixel-wide parent gets Left = (500 -
        ''' 100) \ 2 = 200.
        ''' </summary>
        Friend Shared Sub SetControlLeft(k As Object, l As Integer)
            CType(k,System.Windows.Forms.Control).Left = l
        End Sub
        ''' <summary>
        ''' SplitterDistance is measured in pixels from the left edge (vertical split) or top edge
        ''' (horizontal split) to the splitter. For a vertical split, the usable range runs from
        ''' Panel1MinSize to Width - Panel2MinSize - SplitterWidth. For example, a 600-pixel
        ''' container with Panel2MinSize 25 and SplitterWidth 4 allows at most 571.
        ''' </summary>
        Friend Shared Sub SetSplitterDistance(k As Object, l As Integer)
            CType(k,System.Windows.Forms.SplitContainer).SplitterDistance = l
        End Sub
        Friend Shared Sub SetSplitterDistance2(k As Object, l As Integer)
            CType(k,System.Windows.Forms.SplitContainer).SplitterDistance = l
        End Sub
        ''' <summary>
        ''' CDbl parses text using the current culture. "1.5" gives 1.5 where the decimal separator
        ''' is a point but is read differently where it is a comma. Text that is not a number throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Shared Function ConvertToDouble(k As String) As Double
            Return CDbl(k)
        End Function
        Friend Shared Sub SetSplitterDistance3(k As Object, l As Integer)
            CType(k,System.Windows.Forms.SplitContainer).SplitterDistance = l
        End Sub
        Friend Shared Sub SetSplitterDistance4(k As Object, l As Integer)
            CType(k,System.Windows.Forms.SplitContainer).SplitterDistance = l
        End Sub
        ''' <summary>
        ''' HeaderText is only what the header cell shows. Lookups such as Columns("name") use the
        ''' Name set through SetColumnName, so renaming a header does not break them.
        ''' </summary>
        Friend Shared Sub SetColumnHeaderText(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        ''' <summary>
        ''' Name is the key for Columns("name") lookups. Changing it breaks any code that looks the
        ''' column up by its old name.
        ''' </summary>
        Friend Shared Sub SetColumnName(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).Name = l
        End Sub
        Friend Shared Sub SetColumnHeaderText2(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnHeaderText3(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnHeaderText4(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnHeaderText5(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnHeaderText6(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnName2(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).Name = l
        End Sub
        Friend Shared Sub SetColumnHeaderText7(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnName3(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).Name = l
        End Sub
        Friend Shared Sub SetColumnHeaderText8(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).HeaderText = l
        End Sub
        Friend Shared Sub SetColumnName4(k As Object, l As String)
            CType(k,System.Windows.Forms.DataGridViewColumn).Name = l
        End Sub
        Friend Shared Function GetGridColumns(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        ''' <summary>
        ''' Add returns the index at which the column was placed, which equals the previous Count.
        ''' Adding a column that already belongs to a grid throws InvalidOperationException.
        ''' </summary>
        Friend Shared Function AddGridColumn(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns2(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn2(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns3(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn3(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns4(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn4(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns5(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn5(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns6(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn6(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns7(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn7(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns8(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function AddGridColumn8(k As Object, l As System.Windows.Forms.DataGridViewColumn) As Integer
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Add(l)
        End Function
        Friend Shared Function GetGridColumns9(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        ''' <summary>
        ''' Item indexes by position in the collection, not by DisplayIndex, so a column the user
        ''' has dragged elsewhere keeps its index here. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Friend Shared Function GetGridColumnAt(k As Object, l As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Item(l)
        End Function
        ''' <summary>
        ''' Setting Width raises the grid's ColumnWidthChanged event when the value actually
        ''' changes. A value below the column's MinimumWidth throws ArgumentOutOfRangeException.
        ''' </summary>
        Friend Shared Sub SetColumnWidth(k As Object, l As Integer)
            CType(k,System.Windows.Forms.DataGridViewColumn).Width = l
        End Sub
        Friend Shared Function GetGridColumns10(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        ''' <summary>
        ''' Same positional lookup as GetGridColumnAt. It is combined with GetGridColumns10 to reach
        ''' a column before SetColumnWidth2 changes it.
        ''' </summary>
        Friend Shared Function GetGridColumnAt2(k As Object, l As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Item(l)
        End Function
        Friend Shared Sub SetColumnWidth2(k As Object, l As Integer)
            CType(k,System.Windows.Forms.DataGridViewColumn).Width = l
        End Sub
        Friend Shared Function GetGridColumns11(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        Friend Shared Function GetGridColumnAt3(k As Object, l As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Item(l)
        End Function
        ''' <summary>
        ''' Same body as SetColumnWidth. Each call can trigger the ColumnWidthChanged handler
        ''' attached through AddGridColumnWidthChangedHandler or its second copy.
        ''' </summary>
        Friend Shared Sub SetColumnWidth3(k As Object, l As Integer)
            CType(k,System.Windows.Forms.DataGridViewColumn).Width = l
        End Sub
        Friend Shared Function GetGridColumns12(k As Object) As System.Windows.Forms.DataGridViewColumnCollection
            Return CType(k,System.Windows.Forms.DataGridView).Columns
        End Function
        ''' <summary>
        ''' Positional column lookup that only returns the column. Any change to it is left to the
        ''' caller.
        ''' </summary>
        Friend Shared Function GetGridColumnAt4(k As Object, l As Integer) As System.Windows.Forms.DataGridViewColumn
            Return CType(k,System.Windows.Forms.DataGridViewColumnCollection).Item(l)
        End Function
    End Class

End Class
