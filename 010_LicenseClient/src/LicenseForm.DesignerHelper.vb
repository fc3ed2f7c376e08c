' Holds, inside the nested DesignerHelper class, shared one-line routines that build and lay out a
' Windows Forms window with panels, split containers, a grid, a list view, text boxes, labels,
' buttons and web browsers. Apart from the color getters, which take no argument, each routine
' casts an Object target to one Windows Forms type, then reads one member or assigns one property.
' Building a window works in pairs: a GetControls or GetSplitContainerPanel call yields a
' container, and its ControlCollection goes to an AddControlToCollection routine with the child.
' The helpers keep no state of their own, so the order of calls decides the final layout. Size
' must come before SplitterDistance and the panel minimums, Dock and Anchor replace each other,
' and a wrong target type raises InvalidCastException while Nothing raises NullReferenceException
' at the member access.
Partial Public Class LicenseForm
    Inherits Global.System.Windows.Forms.Form

    Partial Friend Class DesignerHelper

        ''' <summary>
        ''' Returns the target's own ControlCollection, so children added through it become children
        ''' of the target. The result is meant for AddControlToCollection, whose cast accepts only a
        ''' collection and not the control that owns it.
        ''' </summary>
        Friend Shared Function GetControls(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adding a control that already has a parent moves it out of its previous collection, and
        ''' adding a top-level form raises ArgumentException. A new control goes to the end of the
        ''' collection, behind earlier siblings in z-order. Docking is resolved from the back of the
        ''' z-order forward, so the order of adds decides which docked sibling claims an edge first.
        ''' </summary>
        Friend Shared Sub AddControlToCollection(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Location is in pixels relative to the parent's client area. Point(12, 40) puts the
        ''' control's top-left corner 12 px right of and 40 px below the parent's inner corner. For
        ''' a docked control, layout replaces whatever is set here.
        ''' </summary>
        Friend Shared Sub SetControlLocation(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Name is the key matched by ControlCollection.Find and the string indexer of the parent's
        ''' Controls, and it does not change any displayed text. Names are not checked for
        ''' uniqueness, and with duplicates the indexer returns the first match.
        ''' </summary>
        Friend Shared Sub SetControlName(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Width and height are in pixels and are held within MinimumSize and, where nonzero,
        ''' MaximumSize. For example, Size(50, 20) on a control with MinimumSize(100, 0) ends up 100
        ''' × 20.
        ''' </summary>
        Friend Shared Sub SetControlSize(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' TabIndex orders keyboard focus only among siblings of the same parent. A negative value
        ''' raises ArgumentOutOfRangeException, and equal values are accepted, with the tie settled
        ''' by z-order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' When True, a file or link dropped on the browser makes it navigate there and replace the
        ''' page shown. False keeps drops from changing the content. The cast is to WebBrowser, so
        ''' any other control type fails here.
        ''' </summary>
        Friend Shared Sub SetWebBrowserAllowDrop(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.WebBrowser).AllowWebBrowserDrop = value
        End Sub
        ''' <summary>
        ''' Dock and Anchor replace each other: setting Dock resets Anchor to its default, and a
        ''' later Anchor call on the same control removes the docking. With Fill the control takes
        ''' the parent's client area less its Padding, so Location and Size are recomputed by
        ''' layout.
        ''' </summary>
        Friend Shared Sub SetControlDock(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DockStyle)
            CType(target, Global.System.Windows.Forms.Control).Dock = value
        End Sub
        ''' <summary>
        ''' Performs the same assignment as SetControlLocation; the numbered variants differ only in
        ''' name, so a change to one does not reach the others.
        ''' </summary>
        Friend Shared Sub SetControlLocation2(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Raising MinimumSize above the current Size enlarges the control at once, and a zero
        ''' component sets no limit on that axis. For example, Size 200 × 100 followed by
        ''' MinimumSize 300 × 0 gives 300 × 100.
        ''' </summary>
        Friend Shared Sub SetControlMinimumSize(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).MinimumSize = value
        End Sub
        ''' <summary>
        ''' Sets the lookup key for this control within its parent's collection; it has no effect on
        ''' layout or tab order.
        ''' </summary>
        Friend Shared Sub SetControlName2(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' For a docked control only the extent across the docked edge survives: with Dock Top the
        ''' height set here is kept, while the width follows the parent.
        ''' </summary>
        Friend Shared Sub SetControlSize2(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Tab order is used only when focus moves, and a control with TabStop False or Visible
        ''' False is skipped whatever its index.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex2(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Anchored edges keep their pixel gap to the same parent edges when the parent resizes. A
        ''' 75 px wide button at X 500 anchored Right in a 600 px parent has a 25 px right gap, so
        ''' widening the parent to 700 moves it to X 600. Anchoring both Left and Right stretches
        ''' the control instead of moving it.
        ''' </summary>
        Friend Shared Sub SetControlAnchor(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Returns a fixed named color that stays the same whatever the Windows color scheme,
        ''' unlike the SystemColors getters further down. It suits SetTextBoxBaseBackColor.
        ''' </summary>
        Friend Shared Function GetAliceBlueColor() As Global.System.Drawing.Color
            Return Global.System.Drawing.Color.AliceBlue
        End Function
        ''' <summary>
        ''' A ReadOnly text box otherwise shows the system control color, and an explicit BackColor
        ''' set here overrides that. The cast to TextBoxBase accepts both TextBox and RichTextBox.
        ''' </summary>
        Friend Shared Sub SetTextBoxBaseBackColor(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.TextBoxBase).BackColor = value
        End Sub
        ''' <summary>
        ''' The MarshalAs attribute on the parameter governs only COM interop marshaling, so a
        ''' direct managed call passes the Font reference as it is. A Font set on a container is
        ''' taken up by children that have not set their own.
        ''' </summary>
        Friend Shared Sub SetControlFont(ByVal target As Object, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Windows.Forms.Control+ActiveXFontMarshaler")> ByVal value As Global.System.Drawing.Font)
            CType(target, Global.System.Windows.Forms.Control).Font = value
        End Sub
        ''' <summary>
        ''' Places the control within its parent; when the control is anchored, this starting
        ''' position fixes the edge gaps that anchoring then preserves.
        ''' </summary>
        Friend Shared Sub SetControlLocation3(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' A single-line TextBox takes its height from its font and ignores the height part of
        ''' Size. Only with Multiline True does a height given through SetControlSize3 take effect,
        ''' and long text then wraps onto further lines.
        ''' </summary>
        Friend Shared Sub SetTextBoxMultiline(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.TextBox).Multiline = value
        End Sub
        ''' <summary>
        ''' Sets the control's lookup name in its parent; the Name given should match the one code
        ''' elsewhere searches for, since nothing here enforces it.
        ''' </summary>
        Friend Shared Sub SetControlName3(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' ReadOnly blocks typing and pasting by the user, but code can still assign Text, so the
        ''' box works as an output area. Selection and copying still work.
        ''' </summary>
        Friend Shared Sub SetTextBoxBaseReadOnly(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.TextBoxBase).ReadOnly = value
        End Sub
        ''' <summary>
        ''' For the multiline text box this height is honoured. For a single-line box only the width
        ''' would apply.
        ''' </summary>
        Friend Shared Sub SetControlSize3(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Sets the focus order position among siblings; a read-only box still takes focus unless
        ''' TabStop is turned off.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex3(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' False removes the control from Tab navigation, but a mouse click or a Focus call can
        ''' still give it focus.
        ''' </summary>
        Friend Shared Sub SetControlTabStop(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Control).TabStop = value
        End Sub
        ''' <summary>
        ''' Visible False hides the control with all its children and leaves it out of tab order and
        ''' docking layout. Reading Visible back also gives False while any parent is hidden, even
        ''' after True was assigned.
        ''' </summary>
        Friend Shared Sub SetControlVisible(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Control).Visible = value
        End Sub
        ''' <summary>
        ''' Uses the same anchoring rule as SetControlAnchor; for a multiline box, anchoring Top and
        ''' Bottom lets its height grow with the parent.
        ''' </summary>
        Friend Shared Sub SetControlAnchor2(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' With AutoSize True the label measures its own Text and Font and replaces any Size given
        ''' to it. With False the given Size holds, and text that does not fit is clipped.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Label).AutoSize = value
        End Sub
        ''' <summary>
        ''' Positions the label by its top-left corner; an auto-sized label grows right and down
        ''' from this point when its text lengthens.
        ''' </summary>
        Friend Shared Sub SetControlLocation4(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the label's lookup name only; the text shown comes from SetLabelText.
        ''' </summary>
        Friend Shared Sub SetControlName4(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' For an auto-sized label this value is soon replaced by the measured size; it holds only
        ''' when AutoSize is False.
        ''' </summary>
        Friend Shared Sub SetControlSize4(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Labels cannot take focus, so their TabIndex is used only to pass focus on. An Alt
        ''' mnemonic in the label text moves focus to the next control in tab order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex4(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' With AutoSize on, each Text change resizes the label, which can push it over
        ''' neighbouring controls. An ampersand marks the next character as an Alt mnemonic while
        ''' UseMnemonic is True, so "&amp;&amp;" shows as a single "&amp;".
        ''' </summary>
        Friend Shared Sub SetLabelText(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Label).Text = value
        End Sub
        ''' <summary>
        ''' Assigns AutoSize to another label; the same measuring rule applies.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Label).AutoSize = value
        End Sub
        ''' <summary>
        ''' Places a control relative to its parent's client area, in pixels.
        ''' </summary>
        Friend Shared Sub SetControlLocation5(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the control's lookup key within its parent.
        ''' </summary>
        Friend Shared Sub SetControlName5(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sizes the control within its MinimumSize and MaximumSize bounds.
        ''' </summary>
        Friend Shared Sub SetControlSize5(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Orders focus among siblings of the same parent; negative values are rejected.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex5(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Places the button within its parent; with right or bottom anchoring this also fixes the
        ''' edge gaps that resizing keeps.
        ''' </summary>
        Friend Shared Sub SetControlLocation6(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the button's lookup name; clicks are handled by whatever code subscribes to the
        ''' button's events.
        ''' </summary>
        Friend Shared Sub SetControlName6(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the button size; its text is centered by default, and text longer than the width is
        ''' cut off.
        ''' </summary>
        Friend Shared Sub SetControlSize6(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Buttons take focus by default, so this value places the button in the Tab sequence among
        ''' its siblings.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex6(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' The cast is to ButtonBase, so Button, CheckBox and RadioButton targets are all accepted.
        ''' An ampersand before a letter lets Alt plus that letter click the button.
        ''' </summary>
        Friend Shared Sub SetButtonText(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.ButtonBase).Text = value
        End Sub
        ''' <summary>
        ''' True lets the current visual style paint the background and ignores BackColor. It must
        ''' be False for a custom BackColor to show.
        ''' </summary>
        Friend Shared Sub SetButtonUseVisualStyleBackColor(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' A button anchored Bottom and Right stays at its offset from the lower-right corner when
        ''' the window resizes.
        ''' </summary>
        Friend Shared Sub SetControlAnchor3(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Positions the second button in its parent's client coordinates.
        ''' </summary>
        Friend Shared Sub SetControlLocation7(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the second button's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName7(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the second button's size in pixels.
        ''' </summary>
        Friend Shared Sub SetControlSize7(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the second button in the Tab sequence; to move focus left to right, give it a
        ''' higher index than the first button.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex7(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets the second button's caption under the same mnemonic rule as SetButtonText.
        ''' </summary>
        Friend Shared Sub SetButtonText2(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.ButtonBase).Text = value
        End Sub
        ''' <summary>
        ''' Controls whether the visual style or BackColor paints the second button's background.
        ''' </summary>
        Friend Shared Sub SetButtonUseVisualStyleBackColor2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' Returns the target's child collection for use with AddControlToCollection2; any Control
        ''' works as the target, including a TabPage or SplitterPanel.
        ''' </summary>
        Friend Shared Function GetControls2(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' The cast to ControlCollection means a control passed directly fails with
        ''' InvalidCastException, so the argument must come from a GetControls variant. For example,
        ''' AddControlToCollection2(GetControls2(panel), label) makes the label a child of the panel
        ''' at the label's Location within it.
        ''' </summary>
        Friend Shared Sub AddControlToCollection2(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns another container's live child collection.
        ''' </summary>
        Friend Shared Function GetControls3(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child to a collection obtained from GetControls3 or another getter; the child's
        ''' coordinates then count from that parent.
        ''' </summary>
        Friend Shared Sub AddControlToCollection3(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns a child collection; it is the same object on each call for the same target.
        ''' </summary>
        Friend Shared Function GetControls4(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child under the same rules as AddControlToCollection: a child with another parent
        ''' is moved, not copied.
        ''' </summary>
        Friend Shared Sub AddControlToCollection4(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns a child collection for the next container to fill.
        ''' </summary>
        Friend Shared Function GetControls5(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds to the collection passed in; with docked children, adding them in reverse of the
        ''' desired edge order gives the intended stacking.
        ''' </summary>
        Friend Shared Sub AddControlToCollection5(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' A TabControl sets its pages' bounds itself during layout, so the location given here is
        ''' replaced once the page is inside a TabControl.
        ''' </summary>
        Friend Shared Sub SetTabPageLocation(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.TabPage).Location = value
        End Sub
        ''' <summary>
        ''' Sets the tab page's lookup name, separate from the caption on its tab.
        ''' </summary>
        Friend Shared Sub SetControlName8(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Padding is the inner margin left for docked children. With 3 px on each side, a child
        ''' docked Fill in a 200 × 100 page gets 194 × 94.
        ''' </summary>
        Friend Shared Sub SetControlPadding(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Padding)
            CType(target, Global.System.Windows.Forms.Control).Padding = value
        End Sub
        ''' <summary>
        ''' As with the location, the owning TabControl resizes the page to its display area.
        ''' </summary>
        Friend Shared Sub SetControlSize8(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' The cast is to TabPage; the page's position among tabs comes from its index in the
        ''' TabControl's TabPages, not from this value.
        ''' </summary>
        Friend Shared Sub SetTabPageTabIndex(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.TabPage).TabIndex = value
        End Sub
        ''' <summary>
        ''' Text is the caption on the page's tab. An ampersand behaves as a mnemonic marker, as in
        ''' labels.
        ''' </summary>
        Friend Shared Sub SetTabPageText(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.TabPage).Text = value
        End Sub
        ''' <summary>
        ''' True paints the page with the themed tab background, matching the tab header under
        ''' visual styles, instead of BackColor.
        ''' </summary>
        Friend Shared Sub SetTabPageUseVisualStyleBackColor(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.TabPage).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' Anchors a control inside the page; because the page is resized by its TabControl,
        ''' anchored children follow the window size.
        ''' </summary>
        Friend Shared Sub SetControlAnchor4(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Positions the split container within its parent.
        ''' </summary>
        Friend Shared Sub SetControlLocation8(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the split container's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName9(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Vertical places Panel1 left and Panel2 right, with SplitterDistance counting pixels from
        ''' the left edge. Horizontal stacks them, with the distance counting from the top. Changing
        ''' orientation after SplitterDistance reads that distance along the other axis, so
        ''' orientation should be set first.
        ''' </summary>
        Friend Shared Sub SetSplitContainerOrientation(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Orientation)
            CType(target, Global.System.Windows.Forms.SplitContainer).Orientation = value
        End Sub
        ''' <summary>
        ''' Panel1 is created with the container and cannot be replaced. Its children are added
        ''' through the panel's own collection, which GetControls6 provides, rather than through the
        ''' SplitContainer.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel1(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel1
        End Function
        ''' <summary>
        ''' Returns the collection of the panel passed in, usually Panel1 from the call above.
        ''' </summary>
        Friend Shared Function GetControls6(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child to a split panel; a child docked Fill then follows the panel as the
        ''' splitter moves.
        ''' </summary>
        Friend Shared Sub AddControlToCollection6(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Panel1MinSize is the smallest extent of Panel1 along the split axis in pixels. It must
        ''' leave room for Panel2MinSize and the splitter within the container, or the setter raises
        ''' an exception. With width 600, Panel2MinSize 150 and SplitterWidth 4, it can be at most
        ''' 446.
        ''' </summary>
        Friend Shared Sub SetSplitContainerPanel1MinSize(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.SplitContainer).Panel1MinSize = value
        End Sub
        ''' <summary>
        ''' Returns the right or bottom panel, depending on Orientation.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel2(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel2
        End Function
        ''' <summary>
        ''' Returns Panel2's child collection when given that panel.
        ''' </summary>
        Friend Shared Function GetControls7(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Places a control into Panel2 through its collection.
        ''' </summary>
        Friend Shared Sub AddControlToCollection7(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Sets the smallest extent of Panel2; together with Panel1MinSize and SplitterWidth it
        ''' must fit inside the container's width or height.
        ''' </summary>
        Friend Shared Sub SetSplitContainerPanel2MinSize(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.SplitContainer).Panel2MinSize = value
        End Sub
        ''' <summary>
        ''' For a split container, Size should be assigned before SplitterDistance and the panel
        ''' minimums, since their allowed range is measured against the current width or height.
        ''' </summary>
        Friend Shared Sub SetControlSize9(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' The distance must lie between Panel1MinSize and the container extent minus Panel2MinSize
        ''' minus SplitterWidth, or an exception is raised. With width 600, minimums 100 and 150 and
        ''' SplitterWidth 4, the range is 100 to 446. A value of 300 leaves Panel1 300 px wide and
        ''' Panel2 296 px.
        ''' </summary>
        Friend Shared Sub SetSplitContainerSplitterDistance(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.SplitContainer).SplitterDistance = value
        End Sub
        ''' <summary>
        ''' Orders focus between the split container and its siblings; focus then moves into the
        ''' panels' children by their own indexes.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex8(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Anchoring on all four sides makes the split container stretch with its parent, and the
        ''' splitter position then follows FixedPanel.
        ''' </summary>
        Friend Shared Sub SetControlAnchor5(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Returns a child collection for the next container to fill.
        ''' </summary>
        Friend Shared Function GetControls8(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child to the collection passed in.
        ''' </summary>
        Friend Shared Sub AddControlToCollection8(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns a child collection; calling it twice on one target gives the same collection.
        ''' </summary>
        Friend Shared Function GetControls9(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child; z-order follows the order of adds.
        ''' </summary>
        Friend Shared Sub AddControlToCollection9(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns a child collection for another container.
        ''' </summary>
        Friend Shared Function GetControls10(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child to that collection, moving it out of any former parent.
        ''' </summary>
        Friend Shared Sub AddControlToCollection10(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Positions the group box within its parent.
        ''' </summary>
        Friend Shared Sub SetControlLocation9(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the group box's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName10(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sizes the group box; its caption and border take part of this area, so children inside
        ''' sit below the caption line.
        ''' </summary>
        Friend Shared Sub SetControlSize10(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the group in its parent's Tab sequence; its children are visited by their own
        ''' indexes within that place.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex9(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' A GroupBox cannot be selected, so this value does not give it focus; Tab moves on to its
        ''' children or siblings.
        ''' </summary>
        Friend Shared Sub SetGroupBoxTabStop(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.GroupBox).TabStop = value
        End Sub
        ''' <summary>
        ''' Sets the caption drawn into the group's top border, with an ampersand acting as a
        ''' mnemonic that moves focus to the group's first child.
        ''' </summary>
        Friend Shared Sub SetGroupBoxText(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.GroupBox).Text = value
        End Sub
        ''' <summary>
        ''' Anchors the group box so it moves or stretches with its parent.
        ''' </summary>
        Friend Shared Sub SetControlAnchor6(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' The cell style is changed in place and takes effect in the grid once assigned to it.
        ''' MiddleLeft aligns content vertically centered and to the left, while NotSet defers to
        ''' the inherited style.
        ''' </summary>
        Friend Shared Sub SetCellStyleAlignment(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewContentAlignment)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).Alignment = value
        End Sub
        ''' <summary>
        ''' SystemColors values follow the user's Windows color scheme, so colors built from them
        ''' change with the theme rather than staying fixed like AliceBlue.
        ''' </summary>
        Friend Shared Function GetSystemColorControl() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.Control
        End Function
        ''' <summary>
        ''' Background of cells that use this style and are not selected; selected cells use
        ''' SelectionBackColor.
        ''' </summary>
        Friend Shared Sub SetCellStyleBackColor(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).BackColor = value
        End Sub
        ''' <summary>
        ''' There is no MarshalAs attribute here, unlike SetControlFont. A Nothing font leaves the
        ''' property unset, so the inherited font applies.
        ''' </summary>
        Friend Shared Sub SetCellStyleFont(ByVal target As Object, ByVal value As Global.System.Drawing.Font)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).Font = value
        End Sub
        ''' <summary>
        ''' Returns the scheme's text color for window content, paired with a window or control
        ''' background.
        ''' </summary>
        Friend Shared Function GetSystemColorWindowText() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.WindowText
        End Function
        ''' <summary>
        ''' Text color of unselected cells that use this style.
        ''' </summary>
        Friend Shared Sub SetCellStyleForeColor(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).ForeColor = value
        End Sub
        ''' <summary>
        ''' Returns the scheme's selection background color.
        ''' </summary>
        Friend Shared Function GetSystemColorHighlight() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.Highlight
        End Function
        ''' <summary>
        ''' Background of selected cells. Pairing Highlight with HighlightText keeps selected text
        ''' readable under any scheme, since both come from the same scheme.
        ''' </summary>
        Friend Shared Sub SetCellStyleSelectionBackColor(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).SelectionBackColor = value
        End Sub
        ''' <summary>
        ''' Returns the scheme's text color for selected items.
        ''' </summary>
        Friend Shared Function GetSystemColorHighlightText() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.HighlightText
        End Function
        ''' <summary>
        ''' Text color of selected cells that use this style.
        ''' </summary>
        Friend Shared Sub SetCellStyleSelectionForeColor(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).SelectionForeColor = value
        End Sub
        ''' <summary>
        ''' True wraps long text onto extra lines when the row or header is tall enough, False keeps
        ''' one line and cuts it off, and NotSet inherits.
        ''' </summary>
        Friend Shared Sub SetCellStyleWrapMode(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewTriState)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub
        ''' <summary>
        ''' Header cells use this style, and properties left unset fall back to the grid's
        ''' DefaultCellStyle. While EnableHeadersVisualStyles is True, the visual style can override
        ''' the header colors set here.
        ''' </summary>
        Friend Shared Sub SetGridColumnHeadersDefaultCellStyle(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewCellStyle)
            CType(target, Global.System.Windows.Forms.DataGridView).ColumnHeadersDefaultCellStyle = value
        End Sub
        ''' <summary>
        ''' AutoSize fits the header height to its content, such as wrapped text. EnableResizing
        ''' lets the user drag the height, and DisableResizing fixes it at ColumnHeadersHeight.
        ''' </summary>
        Friend Shared Sub SetGridColumnHeadersHeightSizeMode(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode)
            CType(target, Global.System.Windows.Forms.DataGridView).ColumnHeadersHeightSizeMode = value
        End Sub
        ''' <summary>
        ''' Sets alignment on a second style object, separate from the header style built above.
        ''' </summary>
        Friend Shared Sub SetCellStyleAlignment2(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewContentAlignment)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).Alignment = value
        End Sub
        ''' <summary>
        ''' Returns the scheme's window background, the usual color for editable content.
        ''' </summary>
        Friend Shared Function GetSystemColorWindow() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.Window
        End Function
        ''' <summary>
        ''' Background for body cells that use this style.
        ''' </summary>
        Friend Shared Sub SetCellStyleBackColor2(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).BackColor = value
        End Sub
        ''' <summary>
        ''' Font for body cells; Nothing leaves it inherited.
        ''' </summary>
        Friend Shared Sub SetCellStyleFont2(ByVal target As Object, ByVal value As Global.System.Drawing.Font)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).Font = value
        End Sub
        ''' <summary>
        ''' Returns the scheme's text color for controls.
        ''' </summary>
        Friend Shared Function GetSystemColorControlText() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.ControlText
        End Function
        ''' <summary>
        ''' Text color for unselected body cells.
        ''' </summary>
        Friend Shared Sub SetCellStyleForeColor2(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).ForeColor = value
        End Sub
        ''' <summary>
        ''' Returns the same system selection color as GetSystemColorHighlight.
        ''' </summary>
        Friend Shared Function GetSystemColorHighlight2() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.Highlight
        End Function
        ''' <summary>
        ''' Background for selected body cells.
        ''' </summary>
        Friend Shared Sub SetCellStyleSelectionBackColor2(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).SelectionBackColor = value
        End Sub
        ''' <summary>
        ''' Returns the same system selected-text color as GetSystemColorHighlightText.
        ''' </summary>
        Friend Shared Function GetSystemColorHighlightText2() As Global.System.Drawing.Color
            Return Global.System.Drawing.SystemColors.HighlightText
        End Function
        ''' <summary>
        ''' Text color for selected body cells.
        ''' </summary>
        Friend Shared Sub SetCellStyleSelectionForeColor2(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).SelectionForeColor = value
        End Sub
        ''' <summary>
        ''' Wrapping rule for body cells; with True, a row's height must be increased or auto-sized
        ''' for the extra lines to show.
        ''' </summary>
        Friend Shared Sub SetCellStyleWrapMode2(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewTriState)
            CType(target, Global.System.Windows.Forms.DataGridViewCellStyle).WrapMode = value
        End Sub
        ''' <summary>
        ''' This is the base of cell style inheritance: cell, row and column styles override it
        ''' property by property, and whatever they leave unset comes from here.
        ''' </summary>
        Friend Shared Sub SetGridDefaultCellStyle(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DataGridViewCellStyle)
            CType(target, Global.System.Windows.Forms.DataGridView).DefaultCellStyle = value
        End Sub
        ''' <summary>
        ''' Positions the grid within its parent.
        ''' </summary>
        Friend Shared Sub SetControlLocation10(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the grid's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName11(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Returns the row the grid copies when it creates new rows. Its result is what
        ''' SetGridRowTemplateHeight expects, since that method casts to DataGridViewRow, not to the
        ''' grid.
        ''' </summary>
        Friend Shared Function GetGridRowTemplate(ByVal target As Object) As Global.System.Windows.Forms.DataGridViewRow
            Return CType(target, Global.System.Windows.Forms.DataGridView).RowTemplate
        End Function
        ''' <summary>
        ''' Only rows created after this change take the new height, and rows already in the grid
        ''' keep theirs, so it belongs before any rows are added.
        ''' </summary>
        Friend Shared Sub SetGridRowTemplateHeight(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.DataGridViewRow).Height = value
        End Sub
        ''' <summary>
        ''' Sets the grid's outer size; rows and columns beyond it are reached by scrolling.
        ''' </summary>
        Friend Shared Sub SetControlSize11(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' With False, Tab moves between cells and Ctrl+Tab leaves the grid. With True the two keys
        ''' swap roles, so Tab moves on to the next control.
        ''' </summary>
        Friend Shared Sub SetGridStandardTab(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.DataGridView).StandardTab = value
        End Sub
        ''' <summary>
        ''' Places the grid in its parent's Tab sequence.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex10(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Anchoring the grid on all sides lets it grow with the window and show more rows.
        ''' </summary>
        Friend Shared Sub SetControlAnchor7(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Positions a button within its parent.
        ''' </summary>
        Friend Shared Sub SetControlLocation11(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the button's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName12(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the button's size in pixels.
        ''' </summary>
        Friend Shared Sub SetControlSize12(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the button in the Tab sequence among its siblings.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex11(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets the caption of a button or other ButtonBase target, with ampersand mnemonics.
        ''' </summary>
        Friend Shared Sub SetButtonText3(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.ButtonBase).Text = value
        End Sub
        ''' <summary>
        ''' Chooses between themed background painting and BackColor.
        ''' </summary>
        Friend Shared Sub SetButtonUseVisualStyleBackColor3(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' Keeps the button at its offsets from the anchored parent edges during resizing.
        ''' </summary>
        Friend Shared Sub SetControlAnchor8(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Positions a further button.
        ''' </summary>
        Friend Shared Sub SetControlLocation12(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets that button's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName13(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets that button's size.
        ''' </summary>
        Friend Shared Sub SetControlSize13(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Sets that button's focus order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex12(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets that button's caption.
        ''' </summary>
        Friend Shared Sub SetButtonText4(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.ButtonBase).Text = value
        End Sub
        ''' <summary>
        ''' Chooses themed or BackColor painting for that button.
        ''' </summary>
        Friend Shared Sub SetButtonUseVisualStyleBackColor4(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' Anchors that button to its parent's edges.
        ''' </summary>
        Friend Shared Sub SetControlAnchor9(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Returns a child collection for the next container.
        ''' </summary>
        Friend Shared Function GetControls11(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child to the collection passed in.
        ''' </summary>
        Friend Shared Sub AddControlToCollection11(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns another child collection.
        ''' </summary>
        Friend Shared Function GetControls12(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child; it is drawn behind siblings added before it where they overlap.
        ''' </summary>
        Friend Shared Sub AddControlToCollection12(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Positions a second group box.
        ''' </summary>
        Friend Shared Sub SetControlLocation13(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets its lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName14(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sizes it; the caption line takes part of the height.
        ''' </summary>
        Friend Shared Sub SetControlSize14(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places it in its parent's Tab sequence.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex13(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Has no effect on focus, since a GroupBox cannot be selected.
        ''' </summary>
        Friend Shared Sub SetGroupBoxTabStop2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.GroupBox).TabStop = value
        End Sub
        ''' <summary>
        ''' Sets the second group's caption.
        ''' </summary>
        Friend Shared Sub SetGroupBoxText2(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.GroupBox).Text = value
        End Sub
        ''' <summary>
        ''' Anchors the second group box to its parent's edges.
        ''' </summary>
        Friend Shared Sub SetControlAnchor10(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' The fixed panel keeps its pixel size when the container resizes, and the other panel
        ''' takes up the change. With Panel1 fixed at 200 in a 600 container, widening to 800 gives
        ''' Panel2 the extra 200 px. With None, both panels keep their proportions.
        ''' </summary>
        Friend Shared Sub SetSplitContainerFixedPanel(ByVal target As Object, ByVal value As Global.System.Windows.Forms.FixedPanel)
            CType(target, Global.System.Windows.Forms.SplitContainer).FixedPanel = value
        End Sub
        ''' <summary>
        ''' Positions a second split container.
        ''' </summary>
        Friend Shared Sub SetControlLocation14(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the second split container's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName15(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Returns Panel1 of the container passed in; repeated calls on one container give the same
        ''' panel.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel1_2(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel1
        End Function
        ''' <summary>
        ''' Returns the collection of a panel from the call above.
        ''' </summary>
        Friend Shared Function GetControls13(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child into that panel.
        ''' </summary>
        Friend Shared Sub AddControlToCollection13(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns Panel1 again; it is the same object as from GetSplitContainerPanel1_2 when the
        ''' target is the same container.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel1_3(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel1
        End Function
        ''' <summary>
        ''' Returns that panel's child collection.
        ''' </summary>
        Friend Shared Function GetControls14(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds another child into Panel1.
        ''' </summary>
        Friend Shared Sub AddControlToCollection14(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Minimum extent of this container's Panel1, under the same fit rule as
        ''' SetSplitContainerPanel1MinSize.
        ''' </summary>
        Friend Shared Sub SetSplitContainerPanel1MinSize2(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.SplitContainer).Panel1MinSize = value
        End Sub
        ''' <summary>
        ''' Returns Panel2 of the container passed in.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel2_2(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel2
        End Function
        ''' <summary>
        ''' Returns Panel2's child collection.
        ''' </summary>
        Friend Shared Function GetControls15(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child into Panel2.
        ''' </summary>
        Friend Shared Sub AddControlToCollection15(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns Panel2 again for a further batch of children.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel2_3(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel2
        End Function
        ''' <summary>
        ''' Returns its child collection.
        ''' </summary>
        Friend Shared Function GetControls16(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child there.
        ''' </summary>
        Friend Shared Sub AddControlToCollection16(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Returns Panel2 once more; no new panel is created by repeated calls.
        ''' </summary>
        Friend Shared Function GetSplitContainerPanel2_4(ByVal target As Object) As Global.System.Windows.Forms.SplitterPanel
            Return CType(target, Global.System.Windows.Forms.SplitContainer).Panel2
        End Function
        ''' <summary>
        ''' Returns its child collection.
        ''' </summary>
        Friend Shared Function GetControls17(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child there.
        ''' </summary>
        Friend Shared Sub AddControlToCollection17(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Minimum extent of Panel2; with FixedPanel set, this bounds how far the user can drag the
        ''' splitter toward Panel2.
        ''' </summary>
        Friend Shared Sub SetSplitContainerPanel2MinSize2(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.SplitContainer).Panel2MinSize = value
        End Sub
        ''' <summary>
        ''' Size of the second split container, which should be set before its splitter distance for
        ''' the range check to use the intended extent.
        ''' </summary>
        Friend Shared Sub SetControlSize15(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Must lie within the range set by both panel minimums and the current size, or an
        ''' exception is raised.
        ''' </summary>
        Friend Shared Sub SetSplitContainerSplitterDistance2(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.SplitContainer).SplitterDistance = value
        End Sub
        ''' <summary>
        ''' Places the second split container in the Tab sequence.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex14(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Anchors the second split container to its parent's edges.
        ''' </summary>
        Friend Shared Sub SetControlAnchor11(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' The marshaling attribute matters only for COM interop calls; a direct call assigns the
        ''' Font and passes it to children without a font of their own.
        ''' </summary>
        Friend Shared Sub SetControlFont2(ByVal target As Object, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Windows.Forms.Control+ActiveXFontMarshaler")> ByVal value As Global.System.Drawing.Font)
            CType(target, Global.System.Windows.Forms.Control).Font = value
        End Sub
        ''' <summary>
        ''' Positions the list view.
        ''' </summary>
        Friend Shared Sub SetControlLocation15(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the list view's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName16(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the list view's size; items beyond it are reached by scrolling.
        ''' </summary>
        Friend Shared Sub SetControlSize16(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the list view in the Tab sequence.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex15(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Controls whether Tab stops on the list view; a click can still focus it.
        ''' </summary>
        Friend Shared Sub SetControlTabStop2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Control).TabStop = value
        End Sub
        ''' <summary>
        ''' This affects only how state images, such as item check boxes, are handled. Item layout
        ''' comes from View.
        ''' </summary>
        Friend Shared Sub SetListViewUseCompatibleStateImageBehavior(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ListView).UseCompatibleStateImageBehavior = value
        End Sub
        ''' <summary>
        ''' In Details view items appear in rows under column headers, and without columns nothing
        ''' is shown. LargeIcon, SmallIcon, List and Tile lay items out without columns.
        ''' </summary>
        Friend Shared Sub SetListViewView(ByVal target As Object, ByVal value As Global.System.Windows.Forms.View)
            CType(target, Global.System.Windows.Forms.ListView).View = value
        End Sub
        ''' <summary>
        ''' Sets the label to size itself from its text, or to keep a fixed size.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize3(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Label).AutoSize = value
        End Sub
        ''' <summary>
        ''' Positions the label.
        ''' </summary>
        Friend Shared Sub SetControlLocation16(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the label's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName17(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the label size, which applies only while AutoSize is False.
        ''' </summary>
        Friend Shared Sub SetControlSize17(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Sets the label's place in tab order, used only to pass focus on through a mnemonic.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex16(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets the label's text; with AutoSize on, the label resizes to fit.
        ''' </summary>
        Friend Shared Sub SetLabelText2(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Label).Text = value
        End Sub
        ''' <summary>
        ''' Anchors the label to its parent's edges.
        ''' </summary>
        Friend Shared Sub SetControlAnchor12(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' FixedSingle draws a one-pixel line inside the panel's bounds and shrinks its client area
        ''' by that width on each side, so docked children shrink too. None removes the border.
        ''' </summary>
        Friend Shared Sub SetPanelBorderStyle(ByVal target As Object, ByVal value As Global.System.Windows.Forms.BorderStyle)
            CType(target, Global.System.Windows.Forms.Panel).BorderStyle = value
        End Sub
        ''' <summary>
        ''' Returns a child collection, typically the bordered panel's.
        ''' </summary>
        Friend Shared Function GetControls18(ByVal target As Object) As Global.System.Windows.Forms.Control.ControlCollection
            Return CType(target, Global.System.Windows.Forms.Control).Controls
        End Function
        ''' <summary>
        ''' Adds a child into the collection passed in.
        ''' </summary>
        Friend Shared Sub AddControlToCollection18(ByVal target As Object, ByVal value As Global.System.Windows.Forms.Control)
            CType(target, Global.System.Windows.Forms.Control.ControlCollection).Add(value)
        End Sub
        ''' <summary>
        ''' Positions a second web browser.
        ''' </summary>
        Friend Shared Sub SetControlLocation17(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets its lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName18(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets its size, which docking will replace if Dock is set.
        ''' </summary>
        Friend Shared Sub SetControlSize18(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places it in its parent's Tab sequence.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex17(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Decides for this browser whether dropped files or links navigate it away from its
        ''' current page.
        ''' </summary>
        Friend Shared Sub SetWebBrowserAllowDrop2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.WebBrowser).AllowWebBrowserDrop = value
        End Sub
        ''' <summary>
        ''' Docks the browser; with Fill it covers its parent's client area less Padding, and later
        ''' Anchor calls on it would undo this.
        ''' </summary>
        Friend Shared Sub SetControlDock2(ByVal target As Object, ByVal value As Global.System.Windows.Forms.DockStyle)
            CType(target, Global.System.Windows.Forms.Control).Dock = value
        End Sub
        ''' <summary>
        ''' Location for the browser; docking recomputes it.
        ''' </summary>
        Friend Shared Sub SetControlLocation18(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Minimum size for the browser; if it exceeds the docked area, the control grows beyond
        ''' its parent and is clipped.
        ''' </summary>
        Friend Shared Sub SetControlMinimumSize2(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).MinimumSize = value
        End Sub
        ''' <summary>
        ''' Sets the browser's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName19(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the browser's size, which docking recomputes.
        ''' </summary>
        Friend Shared Sub SetControlSize19(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the browser in tab order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex18(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Anchors a control to its parent's edges; if the target is docked, this resets Dock to
        ''' None.
        ''' </summary>
        Friend Shared Sub SetControlAnchor13(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Returns the same fixed AliceBlue as GetAliceBlueColor, unaffected by the color scheme.
        ''' </summary>
        Friend Shared Function GetAliceBlueColor2() As Global.System.Drawing.Color
            Return Global.System.Drawing.Color.AliceBlue
        End Function
        ''' <summary>
        ''' Background of a second text box; overrides the system color shown when ReadOnly.
        ''' </summary>
        Friend Shared Sub SetTextBoxBaseBackColor2(ByVal target As Object, ByVal value As Global.System.Drawing.Color)
            CType(target, Global.System.Windows.Forms.TextBoxBase).BackColor = value
        End Sub
        ''' <summary>
        ''' Assigns the font of a second text box; in single-line mode the font also fixes the box's
        ''' height.
        ''' </summary>
        Friend Shared Sub SetControlFont3(ByVal target As Object, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.CustomMarshaler, MarshalType:="System.Windows.Forms.Control+ActiveXFontMarshaler")> ByVal value As Global.System.Drawing.Font)
            CType(target, Global.System.Windows.Forms.Control).Font = value
        End Sub
        ''' <summary>
        ''' Positions the second text box.
        ''' </summary>
        Friend Shared Sub SetControlLocation19(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Enables multiline mode so that an explicit height from SetControlSize20 is honoured.
        ''' </summary>
        Friend Shared Sub SetTextBoxMultiline2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.TextBox).Multiline = value
        End Sub
        ''' <summary>
        ''' Sets the second text box's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName20(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Blocks user edits in the second box while still allowing code to set its text.
        ''' </summary>
        Friend Shared Sub SetTextBoxBaseReadOnly2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.TextBoxBase).ReadOnly = value
        End Sub
        ''' <summary>
        ''' Sets the second box's size; the height counts only in multiline mode.
        ''' </summary>
        Friend Shared Sub SetControlSize20(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the second box in tab order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex19(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' False skips the second box during Tab navigation.
        ''' </summary>
        Friend Shared Sub SetControlTabStop3(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Control).TabStop = value
        End Sub
        ''' <summary>
        ''' Shows or hides the second box; when hidden it takes no space in docking and no focus.
        ''' </summary>
        Friend Shared Sub SetControlVisible2(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Control).Visible = value
        End Sub
        ''' <summary>
        ''' Anchors the second box; Top and Bottom together let its height follow the parent.
        ''' </summary>
        Friend Shared Sub SetControlAnchor14(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
        ''' <summary>
        ''' Sets whether this label measures itself from its text.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize4(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Label).AutoSize = value
        End Sub
        ''' <summary>
        ''' Positions that label.
        ''' </summary>
        Friend Shared Sub SetControlLocation20(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets that label's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName21(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets that label's size; an auto-sized label replaces it.
        ''' </summary>
        Friend Shared Sub SetControlSize21(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places that label in tab order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex20(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets that label's text, with ampersand mnemonics as in SetLabelText.
        ''' </summary>
        Friend Shared Sub SetLabelText3(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Label).Text = value
        End Sub
        ''' <summary>
        ''' Sets AutoSize on another label.
        ''' </summary>
        Friend Shared Sub SetLabelAutoSize5(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.Label).AutoSize = value
        End Sub
        ''' <summary>
        ''' Positions that label.
        ''' </summary>
        Friend Shared Sub SetControlLocation21(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets that label's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName22(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets that label's size.
        ''' </summary>
        Friend Shared Sub SetControlSize22(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places that label in tab order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex21(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Positions a further button.
        ''' </summary>
        Friend Shared Sub SetControlLocation22(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets that button's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName23(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets that button's size.
        ''' </summary>
        Friend Shared Sub SetControlSize23(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places that button in tab order.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex22(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets that button's caption; Alt plus a letter marked with an ampersand clicks it.
        ''' </summary>
        Friend Shared Sub SetButtonText5(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.ButtonBase).Text = value
        End Sub
        ''' <summary>
        ''' Chooses themed or BackColor painting for that button.
        ''' </summary>
        Friend Shared Sub SetButtonUseVisualStyleBackColor5(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' Positions the last button.
        ''' </summary>
        Friend Shared Sub SetControlLocation23(ByVal target As Object, ByVal value As Global.System.Drawing.Point)
            CType(target, Global.System.Windows.Forms.Control).Location = value
        End Sub
        ''' <summary>
        ''' Sets the last button's lookup name.
        ''' </summary>
        Friend Shared Sub SetControlName24(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.Control).Name = value
        End Sub
        ''' <summary>
        ''' Sets the last button's size.
        ''' </summary>
        Friend Shared Sub SetControlSize24(ByVal target As Object, ByVal value As Global.System.Drawing.Size)
            CType(target, Global.System.Windows.Forms.Control).Size = value
        End Sub
        ''' <summary>
        ''' Places the last button in tab order relative to its siblings.
        ''' </summary>
        Friend Shared Sub SetControlTabIndex23(ByVal target As Object, ByVal value As Integer)
            CType(target, Global.System.Windows.Forms.Control).TabIndex = value
        End Sub
        ''' <summary>
        ''' Sets the last button's caption.
        ''' </summary>
        Friend Shared Sub SetButtonText6(ByVal target As Object, ByVal value As String)
            CType(target, Global.System.Windows.Forms.ButtonBase).Text = value
        End Sub
        ''' <summary>
        ''' Chooses themed or BackColor painting for the last button.
        ''' </summary>
        Friend Shared Sub SetButtonUseVisualStyleBackColor6(ByVal target As Object, ByVal value As Boolean)
            CType(target, Global.System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = value
        End Sub
        ''' <summary>
        ''' Anchors the last button to its parent's edges; if the target is docked, this resets Dock
        ''' to None.
        ''' </summary>
        Friend Shared Sub SetControlAnchor15(ByVal target As Object, ByVal value As Global.System.Windows.Forms.AnchorStyles)
            CType(target, Global.System.Windows.Forms.Control).Anchor = value
        End Sub
    End Class

End Class
