Imports System.Drawing
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
''' <summary>
''' This page class builds the InterBankTransfer control tree: a message label, four radio buttons
''' that pick a task, and panels for registering, confirming, paying and deleting beneficiaries. The
''' ux fields it assigns are declared on the inherited class, so every builder must assign its field
''' for code-behind to reach the control.
''' </summary>
<CompilerGlobalScope()>
Public Class interbanktransfer_aspx
    Inherits Global.InterBankTransfer

    ''' <summary>
    ''' Shared by every instance in the application domain. It becomes True only at the end of the
    ''' first constructor's setup block, after the two fields below are filled, so any instance that
    ''' sees True can rely on both of them.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the page's static markup as one block of text. Each CreateResourceBasedLiteralControl
    ''' call renders a slice of it, given by a start offset and a length. FrameworkInitialize
    ''' attaches the block to each instance before any slice is taken.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Holds the wrapped form of the eight paths listed in the constructor. It is built once and
    ''' then shared by reference, so FrameworkInitialize registers the same list on every instance.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' A page object is not reused across requests, so this constructor runs once per request. Only
    ''' the block guarded by __initialized is one-time work. The virtual path and the script timeout
    ''' are applied to every new instance.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        ' Relative "~/" paths and the page's own location are resolved against this path, so it
        ' must name where the .aspx actually lives.
        Me.AppRelativeVirtualPath = "~/InterBankTransfer.aspx"
        ' The shared fields are filled by the first instance created in the application domain.
        ' Later instances reuse the same string resource and dependency list.
        If Not interbanktransfer_aspx.__initialized Then
            ' This is read before the dependency list is built and before the flag is set.
            ' FrameworkInitialize passes this object to SetStringResourcePointer, so an instance
            ' that reached that call with the field still empty would have no markup to slice.
            interbanktransfer_aspx.__stringResource = Me.ReadStringResource()
            ' A VB array bound of 7 gives eight slots, indices 0 to 7, one for each path below.
            Dim dependencies As String() = New String(7) {}
            dependencies(0) = "~/InterBankTransfer.aspx"
            dependencies(1) = "~/HelpDesk.master"
            dependencies(2) = "~/HelpDesk.master.vb"
            dependencies(3) = "~/UserControls/HorizontalMenu.ascx"
            dependencies(4) = "~/UserControls/HorizontalMenu.ascx.vb"
            dependencies(5) = "~/UserControls/VerticalMenu.ascx"
            dependencies(6) = "~/UserControls/VerticalMenu.ascx.vb"
            dependencies(7) = "~/InterBankTransfer.aspx.vb"
            ' Edits to any of these eight files mark the compiled page as out of date. The wrapped
            ' list is added to every instance in FrameworkInitialize.
            interbanktransfer_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' The flag is set last inside the block. If reading the resource or wrapping the
            ' dependencies throws, the flag stays False. The next instance then repeats the whole
            ' block rather than running with half-filled shared fields.
            interbanktransfer_aspx.__initialized = True
        End If
        ' ScriptTimeout is in seconds, so 30000000 allows a request about 347 days (30000000 /
        ' 86400). It is set on every instance rather than only the first, and the framework
        ' applies it only when compilation debug is off.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' Returning False means methods such as Page_Load are not wired to events by name. Every
    ''' handler on this page must be attached explicitly, for example with a Handles clause, or it
    ''' never runs.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControluxMessageInfo() As Label
        ' Each builder that has an ID follows this pattern: create the control, store it at once
        ' in the inherited field, then set its properties. The field and the local variable refer
        ' to the same object, so every later property set is visible to code-behind through the
        ' field.
        Dim label As New Label()
        uxMessageInfo = label
        ' TemplateControl ties the label to this page, so anything that depends on the owning
        ' template, such as resolving relative paths, uses the page's location. The text boxes and
        ' buttons do not set it and take it from their parent once they are in the tree.
        label.TemplateControl = Me
        ' ApplyStyleSheetSkin applies any stylesheet-theme skin for a Label before the assignments
        ' that follow. Values set after it, such as the ID, text and red bold font, therefore take
        ' precedence over that skin.
        label.ApplyStyleSheetSkin(Me)
        label.ID = "uxMessageInfo"
        label.Text = "Label"
        ' Starts hidden, with the placeholder text "Label". Code must set both Text and Visible
        ' for a message to appear, and once shown it stays shown on later postbacks until it is
        ' hidden again.
        label.Visible = False
        ' The bold red style is fixed here. Any message code writes into this label appears in the
        ' same red, including a success message, unless the code also changes ForeColor.
        label.Font.Bold = True
        label.ForeColor = Color.Red
        Return label
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxManageBeneficiary() As RadioButton
        Dim radio As New RadioButton()
        ' The field lets code-behind read Checked. The four radio builders differ only in ID, Text
        ' and the field they fill. They share the class attribute, group "A" and the AutoPostBack
        ' setting.
        uxManageBeneficiary = radio
        radio.TemplateControl = Me
        radio.ApplyStyleSheetSkin(Me)
        radio.ID = "uxManageBeneficiary"
        radio.Text = "Add Beneficiary"
        ' The class is written as a raw attribute rather than through CssClass.
        CType(radio, IAttributeAccessor).SetAttribute("class", "radio")
        ' All four radio buttons share group "A", so the browser lets only one be checked at a
        ' time. A button moved to another group would stop unchecking the others.
        radio.GroupName = "A"
        ' AutoPostBack submits the form as soon as the choice changes, which lets the server swap
        ' the visible panel without a separate button.
        radio.AutoPostBack = True
        Return radio
    End Function

    ''' <summary>
    ''' Second of the four task choices. Because it is in the same group "A", checking it clears the
    ''' other three in the browser, and the change posts back at once.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBeneficiary() As RadioButton
        Dim radio As New RadioButton()
        uxConfirmBeneficiary = radio
        radio.TemplateControl = Me
        radio.ApplyStyleSheetSkin(Me)
        radio.ID = "uxConfirmBeneficiary"
        radio.Text = "Confirm Beneficiary"
        CType(radio, IAttributeAccessor).SetAttribute("class", "radio")
        radio.GroupName = "A"
        radio.AutoPostBack = True
        Return radio
    End Function

    ''' <summary>
    ''' Third task choice. None of the four builders sets Checked. On the first request no task is
    ''' selected until code or the user checks one.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxMakePayment() As RadioButton
        Dim radio As New RadioButton()
        uxMakePayment = radio
        radio.TemplateControl = Me
        radio.ApplyStyleSheetSkin(Me)
        radio.ID = "uxMakePayment"
        radio.Text = "Make Payment"
        CType(radio, IAttributeAccessor).SetAttribute("class", "radio")
        radio.GroupName = "A"
        radio.AutoPostBack = True
        Return radio
    End Function

    ''' <summary>
    ''' Fourth task choice, set up like the other three. Only the ID, the Text and the field it
    ''' fills are different.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteBeneficiary() As RadioButton
        Dim radio As New RadioButton()
        uxDeleteBeneficiary = radio
        radio.TemplateControl = Me
        radio.ApplyStyleSheetSkin(Me)
        radio.ID = "uxDeleteBeneficiary"
        radio.Text = "Delete Beneficiary"
        CType(radio, IAttributeAccessor).SetAttribute("class", "radio")
        radio.GroupName = "A"
        radio.AutoPostBack = True
        Return radio
    End Function

    ''' <summary>
    ''' A Literal has an ID and a field, unlike the plain LiteralControl chunks around it, so
    ''' code-behind can change this caption at run time. By default its Text is written out as
    ''' given, without HTML encoding.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral1() As Literal
        Dim literal As New Literal()
        Literal1 = literal
        literal.ID = "Literal1"
        literal.Text = "Name:"
        Return literal
    End Function

    ''' <summary>
    ''' Name entry for registering a beneficiary, 400 pixels wide. It has no onkeypress hook, unlike
    ''' the account number box, so any character can be typed.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxBeneficiaryName() As TextBox
        Dim textBox As New TextBox()
        uxBeneficiaryName = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxBeneficiaryName"
        ' "Length" is not a TextBox property, so it is written out as a plain HTML attribute.
        ' MaxLength stays at its default of 0, which sets no typing limit on this box.
        CType(textBox, IAttributeAccessor).SetAttribute("Length", "100")
        textBox.Width = New Unit(400.0, UnitType.Pixel)
        Return textBox
    End Function

    ''' <summary>
    ''' Caption placed just before the account number box in the registration panel. Code-behind can
    ''' change it through uxLoanTypeLiteral.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxLoanTypeLiteral() As Literal
        Dim literal As New Literal()
        uxLoanTypeLiteral = literal
        literal.ID = "uxLoanTypeLiteral"
        literal.Text = "Account Number:"
        Return literal
    End Function

    ''' <summary>
    ''' Account number entry for a new beneficiary. The three views use different typing limits for
    ''' an account number: 50 characters here, 15 in uxConfirmBenAccNo and 100 in
    ''' uxdeleteBeneficiaryAccountNo.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxBeneficiaryAcNo() As TextBox
        Dim textBox As New TextBox()
        uxBeneficiaryAcNo = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxBeneficiaryAcNo"
        textBox.MaxLength = 50
        ' Returning false from an onkeypress handler cancels that key. This runs only in the
        ' browser and only for typed keys, so pasted text still reaches the box and the server
        ' gets whatever is posted.
        CType(textBox, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral14() As Literal
        Dim literal As New Literal()
        Literal14 = literal
        literal.ID = "Literal14"
        literal.Text = "Routing Number:"
        Return literal
    End Function

    ''' <summary>
    ''' Routing number entry for a new beneficiary. No Width is set, so its size comes from the
    ''' form-control class or from a theme skin.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxRoutingNo() As TextBox
        Dim textBox As New TextBox()
        uxRoutingNo = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxRoutingNo"
        textBox.MaxLength = 50
        ' Unlike the account number box, this one has no keypress filter and accepts any
        ' characters up to 50.
        Return textBox
    End Function

    ''' <summary>
    ''' Register leaves CausesValidation at its default of True. Any validators on the page must
    ''' therefore pass before its postback is handled, unlike the Cancel button built next.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxRegBenefeciary() As Button
        Dim button As New Button()
        uxRegBenefeciary = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxRegBenefeciary"
        button.CssClass = "btn btn-default"
        button.Text = "Register"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxCancelReg() As Button
        Dim button As New Button()
        uxCancelReg = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxCancelReg"
        button.CssClass = "btn btn-default"
        ' Skipping validation lets Cancel post back even when the fields are empty or invalid.
        button.CausesValidation = False
        button.Text = "Cancel"
        Return button
    End Function

    ''' <summary>
    ''' Wraps the whole registration form. Its children are appended in the order of the calls
    ''' below, and they render in that same order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxManageBeneficiaryPanel() As Panel
        Dim panel As New Panel()
        uxManageBeneficiaryPanel = panel
        panel.TemplateControl = Me
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxManageBeneficiaryPanel"
        ' Hidden until code shows it. While hidden its inputs are not rendered, so a postback
        ' carries no values for them.
        panel.Visible = False
        ' For a Panel, AddParsedSubObject appends the object to Controls. Markup slices,
        ' whitespace literals and server controls all go through it, so they interleave in the
        ' output exactly as they are called here.
        Dim parser As IParserAccessor = panel
        ' Each resource-based literal names an offset and a length into the shared string
        ' resource, and the chunks follow each other with no gap. 0 plus 655 gives 655, 655 plus
        ' 282 gives 937, and so on until 2472 plus 335 gives 2807, where the next panel's first
        ' chunk begins. Inserting, removing or reordering a chunk shifts every later offset.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 655, True))
        ' Each builder call creates a control and stores it in its field. Calling a builder twice
        ' would leave the field pointing at the second copy while the first copy stays in the
        ' tree.
        Dim nameLiteral As Literal = Me.__BuildControlLiteral1()
        parser.AddParsedSubObject(nameLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(655, 282, True))
        Dim nameTextBox As TextBox = Me.__BuildControluxBeneficiaryName()
        parser.AddParsedSubObject(nameTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(937, 328, True))
        Dim accountLiteral As Literal = Me.__BuildControluxLoanTypeLiteral()
        parser.AddParsedSubObject(accountLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1265, 282, True))
        Dim accountTextBox As TextBox = Me.__BuildControluxBeneficiaryAcNo()
        parser.AddParsedSubObject(accountTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1547, 328, True))
        Dim routingLiteral As Literal = Me.__BuildControlLiteral14()
        parser.AddParsedSubObject(routingLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1875, 282, True))
        Dim routingTextBox As TextBox = Me.__BuildControluxRoutingNo()
        parser.AddParsedSubObject(routingTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2157, 315, True))
        Dim registerButton As Button = Me.__BuildControluxRegBenefeciary()
        parser.AddParsedSubObject(registerButton)
        ' This literal holds only whitespace. It is written inline rather than as a resource
        ' slice, so it uses up no offset. That is why the next slice starts at 2472, where 2157
        ' plus 315 ends.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    " & vbCrLf & "                                                    "))
        Dim cancelButton As Button = Me.__BuildControluxCancelReg()
        parser.AddParsedSubObject(cancelButton)
        ' Final slice of the registration panel, ending at 2807. The next offset in the resource
        ' belongs to the confirmation details panel, not to the outer confirmation panel that is
        ' built next in the content.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2472, 335, True))
        Return panel
    End Function

    ''' <summary>
    ''' Header style for the name column, a right-aligned header over left-aligned cells. These
    ''' style helpers receive the style object owned by the field and change it in place. They
    ''' create nothing.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control4(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' A BoundField reads BenName from each bound item and HTML-encodes it by default. If the data
    ''' lacks a field or property of that name, binding the grid throws.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As BoundField
        Dim field As New BoundField()
        field.HeaderText = "Beneficiary Name"
        field.DataField = "BenName"
        Me.__BuildControl__control4(field.HeaderStyle)
        Me.__BuildControl__control5(field.ItemStyle)
        Return field
    End Function

    ''' <summary>
    ''' Header style for the account number column. This column sets no item style, so its cells
    ''' keep the grid's default alignment.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Reads BenAccNo from each data item. As with the name column, a data source without that
    ''' field makes binding throw.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As BoundField
        Dim field As New BoundField()
        field.HeaderText = "Beneficiary Account No."
        field.DataField = "BenAccNo"
        Me.__BuildControl__control7(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' This builder assigns no field, because a separate copy exists in every row. With no
    ''' CommandName set, a click bubbles to the grid's RowCommand event with an empty command name
    ''' and the row's Id as CommandArgument.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As Button
        Dim button As New Button()
        button.TemplateControl = Me
        button.ApplyStyleSheetSkin(Me)
        ' Every row's button gets this same ID. The grid row is a naming container, so the
        ' rendered IDs still differ from row to row.
        button.ID = "uxConfirm"
        button.Text = "Select"
        button.CssClass = "btn btn-default"
        ' The handler is attached to each row's own button. Each copy fills its CommandArgument
        ' when its own row is data-bound, not when the page itself binds.
        AddHandler button.DataBinding, AddressOf Me.__DataBinding__control10
        Return button
    End Function

    ''' <summary>
    ''' Public, with the standard event signature, so AddHandler can point DataBinding at it. It
    ''' runs once per row each time the grid binds. Rows rebuilt from view state on a postback are
    ''' not rebound, and their CommandArgument then comes from view state.
    ''' </summary>
    Public Sub __DataBinding__control10(ByVal sender As Object, ByVal e As EventArgs)
        Dim boundButton As Button = CType(sender, Button)
        ' The binding container is the grid row. The cast throws InvalidCastException if the
        ' button is ever placed in a container that is not a data item container. For example, an
        ' Id of 42 gives CommandArgument "42", and a decimal Id of 12.5 under a culture that uses
        ' a comma as the decimal separator gives "12,5".
        Dim container As IDataItemContainer = CType(boundButton.BindingContainer, IDataItemContainer)
        ' Eval reads "Id" from the item currently being bound, so this works only while a grid row
        ' is data binding. Convert.ToString turns a null or DBNull Id into an empty string, which
        ' gives an empty CommandArgument. The text is formatted with the request culture, so parse
        ' it back with the same culture.
        boundButton.CommandArgument = Convert.ToString(Me.Eval("Id"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Builds one row's cell content. The framework calls it with that row's cell as __ctrl, so the
    ''' Select button and its two whitespace literals end up inside that cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim selectButton As Button = Me.__BuildControl__control10()
        parser.AddParsedSubObject(selectButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                 "))
    End Sub

    ''' <summary>
    ''' Header style for the Select column, left-aligned. Each column gets its own style helper even
    ''' when two helpers set identical values.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' Template column that holds the per-row Select button. Its header is left-aligned and its
    ''' cells are centred.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As TemplateField
        Dim template As New TemplateField()
        ' The item template runs __BuildControl__control9 once per data row, so each row gets its
        ' own Select button with its own DataBinding handler. Passing Nothing as the extraction
        ' method means no values are read back out of the template.
        template.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control9), Nothing)
        Me.__BuildControl__control11(template.HeaderStyle)
        Me.__BuildControl__control12(template.ItemStyle)
        Return template
    End Function

    ''' <summary>
    ''' Column indexes follow the order of the Add calls: 0 is the name, 1 the account number and 2
    ''' the Select button. Code that reads row cells by index depends on this order, and inserting a
    ''' column shifts every later index.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As DataControlFieldCollection)
        Dim nameField As BoundField = Me.__BuildControl__control3()
        __ctrl.Add(nameField)
        Dim accountField As BoundField = Me.__BuildControl__control6()
        __ctrl.Add(accountField)
        Dim selectField As TemplateField = Me.__BuildControl__control8()
        __ctrl.Add(selectField)
    End Sub

    ''' <summary>
    ''' Grid that lists beneficiaries for confirmation and spans the full width of its panel.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBeneficiaryGrid() As GridView
        Dim grid As New GridView()
        uxConfirmBeneficiaryGrid = grid
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "uxConfirmBeneficiaryGrid"
        grid.Width = New Unit(100.0, UnitType.Percentage)
        ' With AutoGenerateColumns off, only the three columns added below appear. With it on, the
        ' grid would also add a column for each public field of the data.
        grid.AutoGenerateColumns = False
        ' With AllowPaging and PageSize 5, twelve beneficiaries show as pages of 5, 5 and 2. No
        ' data source control is attached, so changing pages needs a PageIndexChanging handler
        ' that sets PageIndex and rebinds; otherwise the grid throws.
        grid.PageSize = 5
        ' New String(0) gives a single slot, index 0, which holds the one key name.
        Dim keyNames As String() = New String(0) {}
        keyNames(0) = "Id"
        ' DataKeyNames keeps each row's "Id" in the grid's DataKeys, so a handler can read the key
        ' by row index without a visible column. The bound data must expose a field named exactly
        ' "Id", or binding fails.
        grid.DataKeyNames = keyNames
        grid.AllowPaging = True
        ' The columns are added after paging and keys are set. The order of these property sets
        ' does not matter, because nothing binds at this point.
        Me.__BuildControl__control2(grid.Columns)
        Return grid
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral2() As Literal
        Dim literal As New Literal()
        Literal2 = literal
        literal.ID = "Literal2"
        literal.Text = " Beneficiary Name:"
        Return literal
    End Function

    ''' <summary>
    ''' Shows the selected beneficiary's name read-only. Its 400-pixel width matches the
    ''' registration name box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBenName() As TextBox
        Dim textBox As New TextBox()
        uxConfirmBenName = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConfirmBenName"
        textBox.MaxLength = 100
        textBox.Width = New Unit(400.0, UnitType.Pixel)
        ' Disabled inputs are not posted by the browser. On postback this box's Text therefore
        ' stays at the value last set on the server, and the user cannot change it.
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral3() As Literal
        Dim literal As New Literal()
        Literal3 = literal
        literal.ID = "Literal3"
        literal.Text = "Beneficiary Account Number:"
        Return literal
    End Function

    ''' <summary>
    ''' Shows the account number read-only, 250 pixels wide, narrower than the name box above it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBenAccNo() As TextBox
        Dim textBox As New TextBox()
        uxConfirmBenAccNo = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConfirmBenAccNo"
        ' MaxLength only limits typing. Text longer than 15 characters set from the server still
        ' renders in full, and the registration box accepts up to 50.
        textBox.MaxLength = 15
        textBox.Enabled = False
        textBox.Width = New Unit(250.0, UnitType.Pixel)
        Return textBox
    End Function

    ''' <summary>
    ''' Renders as a hidden input with no caption, placed between the account number and routing
    ''' number rows of the details table.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBeneID() As HiddenField
        Dim hidden As New HiddenField()
        ' The value comes back from the posted form. Code reading it on postback gets whatever the
        ' browser sent, not a copy kept by the server.
        uxConfirmBeneID = hidden
        hidden.ID = "uxConfirmBeneID"
        Return hidden
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral15() As Literal
        Dim literal As New Literal()
        Literal15 = literal
        literal.ID = "Literal15"
        literal.Text = "Routing Number:"
        Return literal
    End Function

    ''' <summary>
    ''' Read-only routing number, 250 pixels wide like the account box. It allows 50 typed
    ''' characters where the account box allows 15.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfRoutingNo() As TextBox
        Dim textBox As New TextBox()
        uxConfRoutingNo = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConfRoutingNo"
        textBox.MaxLength = 50
        textBox.Enabled = False
        textBox.Width = New Unit(250.0, UnitType.Pixel)
        Return textBox
    End Function

    ''' <summary>
    ''' Next keeps CausesValidation at True, so page validators run before its click is handled,
    ''' unlike Back beside it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBenificiary() As Button
        Dim button As New Button()
        uxConfirmBenificiary = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxConfirmBenificiary"
        button.CssClass = "btn btn-default"
        button.Text = "Next"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxCancelConfirm() As Button
        Dim button As New Button()
        uxCancelConfirm = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxCancelConfirm"
        button.CssClass = "btn btn-default"
        ' Back skips validation so it works with the detail boxes in any state.
        button.CausesValidation = False
        button.Text = "Back"
        Return button
    End Function

    ''' <summary>
    ''' Shows the details of one beneficiary. This panel sets no TemplateControl and takes the page
    ''' from its parent once it is added.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmDetails() As Panel
        Dim panel As New Panel()
        uxConfirmDetails = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxConfirmDetails"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        ' The offsets continue from the registration panel's last slice. 2807 plus 420 gives 3227,
        ' then 3509, 3837, 4131, 4511 and 4793, and 4793 plus 503 gives 5296, where the password
        ' panel begins. Offsets do not follow build order: the outer confirmation panel takes its
        ' slice at 6502 before this panel is built.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2807, 420, True))
        Dim nameLiteral As Literal = Me.__BuildControlLiteral2()
        parser.AddParsedSubObject(nameLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3227, 282, True))
        Dim nameTextBox As TextBox = Me.__BuildControluxConfirmBenName()
        parser.AddParsedSubObject(nameTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3509, 328, True))
        Dim accountLiteral As Literal = Me.__BuildControlLiteral3()
        parser.AddParsedSubObject(accountLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3837, 294, True))
        Dim accountTextBox As TextBox = Me.__BuildControluxConfirmBenAccNo()
        parser.AddParsedSubObject(accountTextBox)
        ' Inline whitespace between the account box and the hidden field. It uses up no resource
        ' offset, which is why the next slice at 4131 follows directly from 3837 plus 294.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim idField As HiddenField = Me.__BuildControluxConfirmBeneID()
        parser.AddParsedSubObject(idField)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4131, 380, True))
        Dim routingLiteral As Literal = Me.__BuildControlLiteral15()
        parser.AddParsedSubObject(routingLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4511, 282, True))
        Dim routingTextBox As TextBox = Me.__BuildControluxConfRoutingNo()
        parser.AddParsedSubObject(routingTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4793, 503, True))
        Dim nextButton As Button = Me.__BuildControluxConfirmBenificiary()
        parser.AddParsedSubObject(nextButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim backButton As Button = Me.__BuildControluxCancelConfirm()
        parser.AddParsedSubObject(backButton)
        ' Closes a td, a tr, a table and a div opened by earlier markup of this panel. The opening
        ' and closing parts must be edited together to keep the HTML balanced.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    </div>" & vbCrLf & "                                     "))
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral4() As Literal
        Dim literal As New Literal()
        Literal4 = literal
        literal.ID = "Literal4"
        literal.Text = "Enter OTP:"
        Return literal
    End Function

    ''' <summary>
    ''' OTP entry for the confirmation flow, 125 pixels wide, with at most ten characters typed.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmOTP() As TextBox
        Dim textBox As New TextBox()
        uxConfirmOTP = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConfirmOTP"
        textBox.MaxLength = 10
        ' Same keypress hook as the account number box. It acts only on typed keys in the browser,
        ' not on pasted text.
        CType(textBox, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        textBox.Width = New Unit(125.0, UnitType.Pixel)
        ' Starts disabled, so the browser does not post it. Nothing typed here reaches the server
        ' until code enables the box.
        textBox.Enabled = False
        Return textBox
    End Function

    ''' <summary>
    ''' Send OTP keeps CausesValidation at True. In this panel it follows the OTP box, while in the
    ''' payment form the send button comes before its box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxResendConfirmOTP() As Button
        Dim button As New Button()
        uxResendConfirmOTP = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxResendConfirmOTP"
        button.CssClass = "btn btn-default"
        button.Text = "Send OTP"
        button.Width = New Unit(120.0, UnitType.Pixel)
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral5() As Literal
        Dim literal As New Literal()
        Literal5 = literal
        literal.ID = "Literal5"
        literal.Text = "Login ID:"
        Return literal
    End Function

    ''' <summary>
    ''' Caption cell for the login row. It is a server-side td so that it can sit inside a
    ''' server-side row. The inline span after the caption adds a red asterisk.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "bold")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left; width: 200px")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim captionLiteral As Literal = Me.__BuildControlLiteral5()
        parser.AddParsedSubObject(captionLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span" & vbCrLf & "                                                        style=""color: #ff0000"">*</span>" & vbCrLf & "                                                "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBenLoginID() As TextBox
        Dim textBox As New TextBox()
        uxConfirmBenLoginID = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConfirmBenLoginID"
        textBox.MaxLength = 100
        textBox.Width = New Unit(200.0, UnitType.Pixel)
        ' Starts disabled and is therefore never posted while disabled. Its server-side Text is
        ' only what the server put there.
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim loginTextBox As TextBox = Me.__BuildControluxConfirmBenLoginID()
        parser.AddParsedSubObject(loginTextBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Fills a row's Cells collection with the caption cell and then the value cell, which gives
    ''' each of these rows two columns in that order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As HtmlTableCellCollection)
        Dim captionCell As HtmlTableCell = Me.__BuildControl__control14()
        __ctrl.Add(captionCell)
        Dim valueCell As HtmlTableCell = Me.__BuildControl__control15()
        __ctrl.Add(valueCell)
    End Sub

    ''' <summary>
    ''' Server-side row that holds the login ID. Setting Visible to False on it drops the whole tr
    ''' from the output, the caption and the box together.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConFirmBenLogin() As HtmlTableRow
        Dim row As New HtmlTableRow()
        uxConFirmBenLogin = row
        CType(row, IAttributeAccessor).SetAttribute("class", "bg1")
        ' Given an ID so code can show or hide the whole login row.
        row.ID = "uxConFirmBenLogin"
        Me.__BuildControl__control13(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral16() As Literal
        Dim literal As New Literal()
        Literal16 = literal
        literal.ID = "Literal16"
        literal.Text = "Profile Password:"
        Return literal
    End Function

    ''' <summary>
    ''' Caption cell for the profile password, bold and 200 pixels wide like the login caption cell.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "bold")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left; width: 200px")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim captionLiteral As Literal = Me.__BuildControlLiteral16()
        parser.AddParsedSubObject(captionLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span  style=""color: #ff0000"">*</span>" & vbCrLf & "                                                    "))
        Return cell
    End Function

    ''' <summary>
    ''' Profile password entry, 245 pixels wide against 200 for the login ID and the transaction
    ''' password.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConFirmBenProfilePassword() As TextBox
        Dim textBox As New TextBox()
        uxConFirmBenProfilePassword = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConFirmBenProfilePassword"
        textBox.MaxLength = 100
        textBox.Width = New Unit(245.0, UnitType.Pixel)
        ' Password mode does not write the entered text back into the page. After any postback,
        ' including an AutoPostBack elsewhere on the form, the user must type it again.
        textBox.TextMode = TextBoxMode.Password
        Return textBox
    End Function

    ''' <summary>
    ''' Value cell holding the profile password box, left-aligned, with no fixed width.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim passwordTextBox As TextBox = Me.__BuildControluxConFirmBenProfilePassword()
        parser.AddParsedSubObject(passwordTextBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As HtmlTableCellCollection)
        Dim captionCell As HtmlTableCell = Me.__BuildControl__control17()
        __ctrl.Add(captionCell)
        Dim valueCell As HtmlTableCell = Me.__BuildControl__control18()
        __ctrl.Add(valueCell)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControluxConFirmBenProfile() As HtmlTableRow
        Dim row As New HtmlTableRow()
        uxConFirmBenProfile = row
        CType(row, IAttributeAccessor).SetAttribute("class", "bg2")
        ' Given an ID so code can show or hide the profile password row.
        row.ID = "uxConFirmBenProfile"
        Me.__BuildControl__control16(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral6() As Literal
        Dim literal As New Literal()
        Literal6 = literal
        literal.ID = "Literal6"
        literal.Text = "Tranaction Password:"
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "bold")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left; width: 200px")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim captionLiteral As Literal = Me.__BuildControlLiteral6()
        parser.AddParsedSubObject(captionLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span" & vbCrLf & "                                                        style=""color: #ff0000"">*</span>" & vbCrLf & "                                                "))
        Return cell
    End Function

    ''' <summary>
    ''' Transaction password entry for the confirmation flow, 200 pixels wide, with at most 100
    ''' characters typed.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConFirmBenPassord() As TextBox
        Dim textBox As New TextBox()
        uxConFirmBenPassord = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxConFirmBenPassord"
        textBox.MaxLength = 100
        textBox.Width = New Unit(200.0, UnitType.Pixel)
        ' Same as the profile password: the transaction password is cleared by every postback and
        ' must be re-entered.
        textBox.TextMode = TextBoxMode.Password
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim passwordTextBox As TextBox = Me.__BuildControluxConFirmBenPassord()
        parser.AddParsedSubObject(passwordTextBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(ByVal __ctrl As HtmlTableCellCollection)
        Dim captionCell As HtmlTableCell = Me.__BuildControl__control20()
        __ctrl.Add(captionCell)
        Dim valueCell As HtmlTableCell = Me.__BuildControl__control21()
        __ctrl.Add(valueCell)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControluxConFirmBenTrPass() As HtmlTableRow
        Dim row As New HtmlTableRow()
        uxConFirmBenTrPass = row
        CType(row, IAttributeAccessor).SetAttribute("class", "bg2")
        ' Given an ID so code can show or hide the transaction password row.
        row.ID = "uxConFirmBenTrPass"
        Me.__BuildControl__control19(row.Cells)
        Return row
    End Function

    ''' <summary>
    ''' Final Confirm of the confirmation flow. It keeps CausesValidation at True, so page
    ''' validators run before its click is handled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBenFinal() As Button
        Dim button As New Button()
        uxConfirmBenFinal = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxConfirmBenFinal"
        button.CssClass = "btn btn-default"
        button.Text = "Confirm"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxCancelBenFinal() As Button
        Dim button As New Button()
        uxCancelBenFinal = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxCancelBenFinal"
        button.CssClass = "btn btn-default"
        ' Back skips validation, so it works even with the OTP and password boxes left empty.
        button.CausesValidation = False
        button.Text = "Back"
        Return button
    End Function

    ''' <summary>
    ''' OTP and password step of the confirmation. 5296 plus 441 gives 5737, plus 465 gives 6202,
    ''' and plus 300 gives 6502, the slice that opens the outer confirmation panel.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmTrPassword() As Panel
        Dim panel As New Panel()
        uxConfirmTrPassword = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxConfirmTrPassword"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5296, 441, True))
        Dim otpLiteral As Literal = Me.__BuildControlLiteral4()
        parser.AddParsedSubObject(otpLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5737, 465, True))
        Dim otpTextBox As TextBox = Me.__BuildControluxConfirmOTP()
        parser.AddParsedSubObject(otpTextBox)
        ' Inline markup closes one div and opens a col-xs-2 div, so the OTP box and the Send OTP
        ' button render in separate grid columns.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                            </div>" & vbCrLf & "                                                            <div class=""col-xs-2"">" & vbCrLf & "                                                                "))
        Dim sendOtpButton As Button = Me.__BuildControluxResendConfirmOTP()
        parser.AddParsedSubObject(sendOtpButton)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6202, 300, True))
        ' The three rows join the panel directly, between markup slices. Each is a separate server
        ' row, so code can hide one without touching the others.
        Dim loginRow As HtmlTableRow = Me.__BuildControluxConFirmBenLogin()
        parser.AddParsedSubObject(loginRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                  "))
        Dim profileRow As HtmlTableRow = Me.__BuildControluxConFirmBenProfile()
        parser.AddParsedSubObject(profileRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                            "))
        Dim transactionRow As HtmlTableRow = Me.__BuildControluxConFirmBenTrPass()
        parser.AddParsedSubObject(transactionRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            <tr class=""bg2"">" & vbCrLf & "                                                <td colspan=""2"" style=""text-align: right;"">" & vbCrLf & "                                                    "))
        Dim confirmButton As Button = Me.__BuildControluxConfirmBenFinal()
        parser.AddParsedSubObject(confirmButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim backButton As Button = Me.__BuildControluxCancelBenFinal()
        parser.AddParsedSubObject(backButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    </div>" & vbCrLf & "                                      "))
        Return panel
    End Function

    ''' <summary>
    ''' Outer panel of the confirmation flow. Its one slice, 6502 plus 278, ends at 6780, where the
    ''' payment details panel starts.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxConfirmBeneficiaryPanel() As Panel
        Dim panel As New Panel()
        uxConfirmBeneficiaryPanel = panel
        panel.TemplateControl = Me
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxConfirmBeneficiaryPanel"
        ' Hidden at first. Its grid, details panel and password panel render only when this panel
        ' and the inner panel are both visible.
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6502, 278, True))
        ' Inside this panel the render order is the grid, then the details panel, then the
        ' password panel. The two inner panels each have their own Visible flag, and both start
        ' hidden.
        Dim grid As GridView = Me.__BuildControluxConfirmBeneficiaryGrid()
        parser.AddParsedSubObject(grid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                     "))
        Dim detailsPanel As Panel = Me.__BuildControluxConfirmDetails()
        parser.AddParsedSubObject(detailsPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                     "))
        Dim passwordPanel As Panel = Me.__BuildControluxConfirmTrPassword()
        parser.AddParsedSubObject(passwordPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </fieldset>" & vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral13() As Literal
        Dim literal As New Literal()
        Literal13 = literal
        literal.ID = "Literal13"
        literal.Text = "Debit Account:"
        Return literal
    End Function

    ''' <summary>
    ''' Builds the placeholder item. Selected makes it the chosen item when the list first renders.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As ListItem
        Dim item As New ListItem()
        item.Value = "0"
        ' "Select" with value "0" is preselected, so "0" means no account has been chosen and must
        ' not be treated as a real account.
        item.Selected = True
        item.Text = "Select"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As ListItemCollection)
        Dim selectItem As ListItem = Me.__BuildControl__control23()
        __ctrl.Add(selectItem)
    End Sub

    ''' <summary>
    ''' Debit account picker. At first it holds only the placeholder, and real accounts are appended
    ''' when code binds a data source.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentFromAccount() As DropDownList
        Dim list As New DropDownList()
        uxPaymentFromAccount = list
        list.ApplyStyleSheetSkin(Me)
        list.ID = "uxPaymentFromAccount"
        list.CssClass = "form-control"
        list.CausesValidation = True
        list.EnableTheming = True
        list.Font.Bold = True
        ' AppendDataBoundItems keeps "Select" ahead of the bound accounts. Binding again without
        ' clearing Items adds every bound account a second time.
        list.AppendDataBoundItems = True
        ' Each change posts back at once, and CausesValidation runs the page validators before the
        ' change handler sees the new value.
        list.AutoPostBack = True
        ' The placeholder is added here, before any binding, which is what puts it at index 0.
        Me.__BuildControl__control22(list.Items)
        Return list
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral7() As Literal
        Dim literal As New Literal()
        Literal7 = literal
        literal.ID = "Literal7"
        literal.Text = "Beneficiary:"
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As ListItem
        Dim item As New ListItem()
        item.Value = "0"
        ' Same placeholder as the debit account list. Value "0" means no beneficiary has been
        ' picked.
        item.Selected = True
        item.Text = "Select"
        Return item
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control24(ByVal __ctrl As ListItemCollection)
        Dim selectItem As ListItem = Me.__BuildControl__control25()
        __ctrl.Add(selectItem)
    End Sub

    ''' <summary>
    ''' Beneficiary picker, set up like the debit account list: placeholder first, bound items after
    ''' it, and a postback on every change.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentBenFiciaryList() As DropDownList
        Dim list As New DropDownList()
        uxPaymentBenFiciaryList = list
        list.ApplyStyleSheetSkin(Me)
        list.ID = "uxPaymentBenFiciaryList"
        list.CssClass = "form-control"
        list.CausesValidation = True
        list.EnableTheming = True
        list.Font.Bold = True
        ' Keeps "Select" first. Rebinding without clearing Items duplicates the bound
        ' beneficiaries.
        list.AppendDataBoundItems = True
        list.AutoPostBack = True
        Me.__BuildControl__control24(list.Items)
        Return list
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral9() As Literal
        Dim literal As New Literal()
        Literal9 = literal
        literal.ID = "Literal9"
        literal.Text = "Amount:"
        Return literal
    End Function

    ''' <summary>
    ''' Payment amount entry. Enabled is set to True explicitly, which is already the default.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentAmount() As TextBox
        Dim textBox As New TextBox()
        uxPaymentAmount = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxPaymentAmount"
        ' The amount is free text up to 15 characters with no keypress filter. Turning it into a
        ' number and checking its range falls to the handler.
        textBox.MaxLength = 15
        textBox.Enabled = True
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral10() As Literal
        Dim literal As New Literal()
        Literal10 = literal
        literal.ID = "Literal10"
        literal.Text = "Remarks:"
        Return literal
    End Function

    ''' <summary>
    ''' Free-text remarks, up to 100 characters typed, with no width set.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentRemarks() As TextBox
        Dim textBox As New TextBox()
        uxPaymentRemarks = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxPaymentRemarks"
        textBox.MaxLength = 100
        textBox.Enabled = True
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral8() As Literal
        Dim literal As New Literal()
        Literal8 = literal
        literal.ID = "Literal8"
        literal.Text = "Enter OTP:"
        Return literal
    End Function

    ''' <summary>
    ''' Send OTP for payments, 120 pixels wide like the confirmation flow's button. Validators run
    ''' before its click is handled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentSendOTP() As Button
        Dim button As New Button()
        uxPaymentSendOTP = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxPaymentSendOTP"
        button.CssClass = "btn btn-default"
        button.Text = "Send OTP"
        button.Width = New Unit(120.0, UnitType.Pixel)
        Return button
    End Function

    ''' <summary>
    ''' Payment OTP entry, ten characters typed, with the same keypress hook as the other numeric
    ''' boxes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentOTP() As TextBox
        Dim textBox As New TextBox()
        uxPaymentOTP = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxPaymentOTP"
        textBox.MaxLength = 10
        CType(textBox, IAttributeAccessor).SetAttribute("onkeypress", "return validatenumerics(event);")
        textBox.Width = New Unit(75.0, UnitType.Pixel)
        ' Starts disabled like the confirmation OTP box, so no value is posted until code enables
        ' it. It is narrower, 75 pixels against 125.
        textBox.Enabled = False
        Return textBox
    End Function

    ''' <summary>
    ''' Next of the payment form. CausesValidation stays True, so validators run before the click is
    ''' handled, unlike Cancel beside it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentNext() As Button
        Dim button As New Button()
        uxPaymentNext = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxPaymentNext"
        button.CssClass = "btn btn-default"
        button.Text = "Next"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxResetPayment() As Button
        Dim button As New Button()
        uxResetPayment = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxResetPayment"
        button.CssClass = "btn btn-default"
        ' Cancel skips validation, so an empty or malformed amount cannot block it.
        button.CausesValidation = False
        button.Text = "Cancel"
        Return button
    End Function

    ''' <summary>
    ''' Payment form. Its slices run from 6780: plus 430 gives 7210, then 7505, 7848, 8143, 8520,
    ''' 8814, 9148, 9442, 9770 and 10224, and 10224 plus 606 gives 10830, where the payment password
    ''' panel begins.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentDetails() As Panel
        Dim panel As New Panel()
        uxPaymentDetails = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxPaymentDetails"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(6780, 430, True))
        Dim debitLiteral As Literal = Me.__BuildControlLiteral13()
        parser.AddParsedSubObject(debitLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7210, 295, True))
        Dim accountList As DropDownList = Me.__BuildControluxPaymentFromAccount()
        parser.AddParsedSubObject(accountList)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7505, 343, True))
        Dim beneficiaryLiteral As Literal = Me.__BuildControlLiteral7()
        parser.AddParsedSubObject(beneficiaryLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(7848, 295, True))
        Dim beneficiaryList As DropDownList = Me.__BuildControluxPaymentBenFiciaryList()
        parser.AddParsedSubObject(beneficiaryList)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8143, 377, True))
        Dim amountLiteral As Literal = Me.__BuildControlLiteral9()
        parser.AddParsedSubObject(amountLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8520, 294, True))
        Dim amountTextBox As TextBox = Me.__BuildControluxPaymentAmount()
        parser.AddParsedSubObject(amountTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(8814, 334, True))
        Dim remarksLiteral As Literal = Me.__BuildControlLiteral10()
        parser.AddParsedSubObject(remarksLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9148, 294, True))
        Dim remarksTextBox As TextBox = Me.__BuildControluxPaymentRemarks()
        parser.AddParsedSubObject(remarksTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9442, 328, True))
        Dim otpLiteral As Literal = Me.__BuildControlLiteral8()
        parser.AddParsedSubObject(otpLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9770, 454, True))
        ' Here the Send OTP button is added before the OTP box, the reverse of the confirmation
        ' flow, so it renders to the left of the box.
        Dim sendOtpButton As Button = Me.__BuildControluxPaymentSendOTP()
        parser.AddParsedSubObject(sendOtpButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        </div>" & vbCrLf & "                                                        <div class=""col-xs-2"">" & vbCrLf & "                                                            "))
        Dim otpTextBox As TextBox = Me.__BuildControluxPaymentOTP()
        parser.AddParsedSubObject(otpTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10224, 606, True))
        Dim nextButton As Button = Me.__BuildControluxPaymentNext()
        parser.AddParsedSubObject(nextButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim resetButton As Button = Me.__BuildControluxResetPayment()
        parser.AddParsedSubObject(resetButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    </div>" & vbCrLf & "                                     "))
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral11() As Literal
        Dim literal As New Literal()
        Literal11 = literal
        literal.ID = "Literal11"
        literal.Text = "Login ID:"
        Return literal
    End Function

    ''' <summary>
    ''' Login ID for the payment step. Unlike the login boxes in the confirmation and deletion
    ''' flows, this one is left enabled, so what the user types is posted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentLoginID() As TextBox
        Dim textBox As New TextBox()
        uxPaymentLoginID = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxPaymentLoginID"
        textBox.MaxLength = 100
        textBox.Width = New Unit(200.0, UnitType.Pixel)
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral12() As Literal
        Dim literal As New Literal()
        Literal12 = literal
        literal.ID = "Literal12"
        literal.Text = "Tranaction Password:"
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentPassword() As TextBox
        Dim textBox As New TextBox()
        uxPaymentPassword = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxPaymentPassword"
        textBox.MaxLength = 100
        textBox.Width = New Unit(200.0, UnitType.Pixel)
        ' Cleared on every postback because of password mode, so it has to be typed in the same
        ' submit that uses it.
        textBox.TextMode = TextBoxMode.Password
        Return textBox
    End Function

    ''' <summary>
    ''' Final Confirm of the payment flow. Validation stays on, so validators must pass before its
    ''' click is handled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentFinal() As Button
        Dim button As New Button()
        uxPaymentFinal = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxPaymentFinal"
        button.CssClass = "btn btn-default"
        button.Text = "Confirm"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentCancel() As Button
        Dim button As New Button()
        uxPaymentCancel = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxPaymentCancel"
        button.CssClass = "btn btn-default"
        ' Back skips validation, so leaving the password panel does not require the login ID or
        ' password.
        button.CausesValidation = False
        button.Text = "Back"
        Return button
    End Function

    ''' <summary>
    ''' Payment login and password step. 10830 plus 423 gives 11253, then 11535, 11863 and 12145,
    ''' and 12145 plus 315 gives 12460, where the outer payment panel's slice starts.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxPaymentPasswordPanel() As Panel
        Dim panel As New Panel()
        uxPaymentPasswordPanel = panel
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxPaymentPasswordPanel"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10830, 423, True))
        Dim loginLiteral As Literal = Me.__BuildControlLiteral11()
        parser.AddParsedSubObject(loginLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11253, 282, True))
        Dim loginTextBox As TextBox = Me.__BuildControluxPaymentLoginID()
        parser.AddParsedSubObject(loginTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11535, 328, True))
        Dim passwordLiteral As Literal = Me.__BuildControlLiteral12()
        parser.AddParsedSubObject(passwordLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11863, 282, True))
        Dim passwordTextBox As TextBox = Me.__BuildControluxPaymentPassword()
        parser.AddParsedSubObject(passwordTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12145, 315, True))
        Dim confirmButton As Button = Me.__BuildControluxPaymentFinal()
        parser.AddParsedSubObject(confirmButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Dim backButton As Button = Me.__BuildControluxPaymentCancel()
        parser.AddParsedSubObject(backButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                </td>" & vbCrLf & "                                            </tr>" & vbCrLf & "                                        </table>" & vbCrLf & "                                    </div>" & vbCrLf & "                                    "))
        Return panel
    End Function

    ''' <summary>
    ''' Outer payment panel. Its one slice, 12460 plus 390, ends at 12850, where the delete panel's
    ''' slice begins.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxMakePaymentPanel() As Panel
        Dim panel As New Panel()
        uxMakePaymentPanel = panel
        panel.TemplateControl = Me
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxMakePaymentPanel"
        ' Hidden at first. The details and password panels inside it render only while this outer
        ' panel is visible too.
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12460, 390, True))
        Dim detailsPanel As Panel = Me.__BuildControluxPaymentDetails()
        parser.AddParsedSubObject(detailsPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                     "))
        Dim passwordPanel As Panel = Me.__BuildControluxPaymentPasswordPanel()
        parser.AddParsedSubObject(passwordPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </fieldset>" & vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' The same name column as the confirmation grid, but with its own field and style objects.
    ''' Editing one grid's columns leaves the other unchanged.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As BoundField
        Dim field As New BoundField()
        field.HeaderText = "Beneficiary Name"
        field.DataField = "BenName"
        Me.__BuildControl__control28(field.HeaderStyle)
        Me.__BuildControl__control29(field.ItemStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As BoundField
        Dim field As New BoundField()
        field.HeaderText = "Beneficiary Account No."
        field.DataField = "BenAccNo"
        Me.__BuildControl__control31(field.HeaderStyle)
        Return field
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    ''' <summary>
    ''' Reads Status from each item. A data source for this grid must expose Id, BenName, BenAccNo
    ''' and Status, or binding throws.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As BoundField
        Dim field As New BoundField()
        field.HeaderText = "Beneficiary Status"
        ' The status column is the only column this grid has that the confirmation grid lacks.
        field.DataField = "Status"
        Me.__BuildControl__control33(field.HeaderStyle)
        Return field
    End Function

    ''' <summary>
    ''' Per-row Select button for deletion, set up like the confirmation grid's button. With no
    ''' CommandName, its click bubbles to RowCommand with an empty command name and the row's Id as
    ''' argument.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As Button
        Dim button As New Button()
        button.TemplateControl = Me
        button.ApplyStyleSheetSkin(Me)
        ' Repeats per row like "uxConfirm". Uniqueness comes from the row's naming container, not
        ' from this ID.
        button.ID = "uxDelete"
        button.Text = "Select"
        button.CssClass = "btn btn-default"
        AddHandler button.DataBinding, AddressOf Me.__DataBinding__control36
        Return button
    End Function

    ''' <summary>
    ''' Runs when each row of the delete grid binds. The button's binding container must be a data
    ''' item container, or the cast throws.
    ''' </summary>
    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
        Dim boundButton As Button = CType(sender, Button)
        Dim container As IDataItemContainer = CType(boundButton.BindingContainer, IDataItemContainer)
        ' Same rule as the confirmation grid. The row's "Id" is carried as culture-formatted text,
        ' and a null or DBNull Id becomes an empty CommandArgument.
        boundButton.CommandArgument = Convert.ToString(Me.Eval("Id"), CultureInfo.CurrentCulture)
    End Sub

    ''' <summary>
    ''' Row cell content for the delete grid. Its leading literal has two line breaks where the
    ''' confirmation grid's has one, which changes only whitespace.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control35(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    " & vbCrLf & "                                                    "))
        Dim selectButton As Button = Me.__BuildControl__control36()
        parser.AddParsedSubObject(selectButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                 "))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = ".selnora-th"
        __ctrl.HorizontalAlign = HorizontalAlign.Left
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control38(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As TemplateField
        Dim template As New TemplateField()
        ' As in the confirmation grid, __BuildControl__control35 runs once per row, and no bound
        ' values are extracted back from the template.
        template.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35), Nothing)
        Me.__BuildControl__control37(template.HeaderStyle)
        Me.__BuildControl__control38(template.ItemStyle)
        Return template
    End Function

    ''' <summary>
    ''' Column indexes here are 0 for the name, 1 the account number, 2 the status and 3 Select.
    ''' Inserting a column shifts every later index by one.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control26(ByVal __ctrl As DataControlFieldCollection)
        Dim nameField As BoundField = Me.__BuildControl__control27()
        __ctrl.Add(nameField)
        Dim accountField As BoundField = Me.__BuildControl__control30()
        __ctrl.Add(accountField)
        Dim statusField As BoundField = Me.__BuildControl__control32()
        __ctrl.Add(statusField)
        Dim selectField As TemplateField = Me.__BuildControl__control34()
        __ctrl.Add(selectField)
    End Sub

    ''' <summary>
    ''' Delete grid, full width, keyed by Id, showing five rows per page.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteBeneficiaryGrid() As GridView
        Dim grid As New GridView()
        uxDeleteBeneficiaryGrid = grid
        grid.ApplyStyleSheetSkin(Me)
        grid.ID = "uxDeleteBeneficiaryGrid"
        grid.Width = New Unit(100.0, UnitType.Percentage)
        grid.AutoGenerateColumns = False
        ' Five rows per page here as well, with the same need for a PageIndexChanging handler that
        ' rebinds.
        grid.PageSize = 5
        Dim keyNames As String() = New String(0) {}
        keyNames(0) = "Id"
        grid.DataKeyNames = keyNames
        grid.AllowPaging = True
        Me.__BuildControl__control26(grid.Columns)
        Return grid
    End Function

    ''' <summary>
    ''' Outer delete panel. Its slice, 12850 plus 277, ends at 13127, where the delete details panel
    ''' starts. It holds only the grid. The details and confirm panels are its siblings in the
    ''' content, not its children.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteBeneficiaryPanel() As Panel
        Dim panel As New Panel()
        uxDeleteBeneficiaryPanel = panel
        panel.TemplateControl = Me
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxDeleteBeneficiaryPanel"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12850, 277, True))
        Dim grid As GridView = Me.__BuildControluxDeleteBeneficiaryGrid()
        parser.AddParsedSubObject(grid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </fieldset>" & vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral17() As Literal
        Dim literal As New Literal()
        Literal17 = literal
        literal.ID = "Literal17"
        literal.Text = "Beneficiary Name:"
        Return literal
    End Function

    ''' <summary>
    ''' Read-only name of the beneficiary chosen for deletion, 300 pixels wide like the other delete
    ''' detail boxes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteBeneficiaryName() As TextBox
        Dim textBox As New TextBox()
        uxdeleteBeneficiaryName = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxdeleteBeneficiaryName"
        textBox.MaxLength = 100
        textBox.Width = New Unit(300.0, UnitType.Pixel)
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral18() As Literal
        Dim literal As New Literal()
        Literal18 = literal
        literal.ID = "Literal18"
        literal.Text = "Beneficiary Account No:"
        Return literal
    End Function

    ''' <summary>
    ''' Read-only account number. Its 100-character limit does not affect text set by the server.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteBeneficiaryAccountNo() As TextBox
        Dim textBox As New TextBox()
        uxdeleteBeneficiaryAccountNo = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxdeleteBeneficiaryAccountNo"
        textBox.MaxLength = 100
        textBox.Width = New Unit(300.0, UnitType.Pixel)
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral19() As Literal
        Dim literal As New Literal()
        Literal19 = literal
        literal.ID = "Literal19"
        literal.Text = "Beneficiary Routing No:"
        Return literal
    End Function

    ''' <summary>
    ''' Read-only routing number, with the same size and limit as the other delete detail boxes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteBeneficiaryRoutingNo() As TextBox
        Dim textBox As New TextBox()
        uxdeleteBeneficiaryRoutingNo = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxdeleteBeneficiaryRoutingNo"
        textBox.MaxLength = 100
        textBox.Width = New Unit(300.0, UnitType.Pixel)
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral20() As Literal
        Dim literal As New Literal()
        Literal20 = literal
        literal.ID = "Literal20"
        literal.Text = "Beneficiary Status:"
        Return literal
    End Function

    ''' <summary>
    ''' Read-only status of the beneficiary chosen for deletion.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteBeneficiaryStatus() As TextBox
        Dim textBox As New TextBox()
        uxdeleteBeneficiaryStatus = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxdeleteBeneficiaryStatus"
        textBox.MaxLength = 100
        textBox.Width = New Unit(300.0, UnitType.Pixel)
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteBeneID() As HiddenField
        Dim hidden As New HiddenField()
        uxDeleteBeneID = hidden
        ' Like uxConfirmBeneID, this value comes back from the posted form on each postback.
        hidden.ID = "uxDeleteBeneID"
        Return hidden
    End Function

    ''' <summary>
    ''' Confirm keeps validation on, while Cancel beside it skips validation.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteConfirm() As Button
        Dim button As New Button()
        uxDeleteConfirm = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxDeleteConfirm"
        button.CssClass = "btn btn-default"
        button.Text = "Confirm"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteCancel() As Button
        Dim button As New Button()
        uxDeleteCancel = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxDeleteCancel"
        button.CssClass = "btn btn-default"
        ' Cancel skips validation, like the other cancel and back buttons on the page.
        button.CausesValidation = False
        button.Text = "Cancel"
        Return button
    End Function

    ''' <summary>
    ''' Delete details. 13127 plus 434 gives 13561, then 13859, 14207, 14505, 14853, 15151, 15500
    ''' and 15798, and 15798 plus 341 gives 16139, the first slice of the content itself.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteBeneficiaryDetails() As Panel
        Dim panel As New Panel()
        uxDeleteBeneficiaryDetails = panel
        panel.TemplateControl = Me
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxDeleteBeneficiaryDetails"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13127, 434, True))
        Dim nameLiteral As Literal = Me.__BuildControlLiteral17()
        parser.AddParsedSubObject(nameLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13561, 298, True))
        Dim nameTextBox As TextBox = Me.__BuildControluxdeleteBeneficiaryName()
        parser.AddParsedSubObject(nameTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13859, 348, True))
        Dim accountLiteral As Literal = Me.__BuildControlLiteral18()
        parser.AddParsedSubObject(accountLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14207, 298, True))
        Dim accountTextBox As TextBox = Me.__BuildControluxdeleteBeneficiaryAccountNo()
        parser.AddParsedSubObject(accountTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14505, 348, True))
        Dim routingLiteral As Literal = Me.__BuildControlLiteral19()
        parser.AddParsedSubObject(routingLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(14853, 298, True))
        Dim routingTextBox As TextBox = Me.__BuildControluxdeleteBeneficiaryRoutingNo()
        parser.AddParsedSubObject(routingTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15151, 349, True))
        Dim statusLiteral As Literal = Me.__BuildControlLiteral20()
        parser.AddParsedSubObject(statusLiteral)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15500, 298, True))
        Dim statusTextBox As TextBox = Me.__BuildControluxdeleteBeneficiaryStatus()
        parser.AddParsedSubObject(statusTextBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(15798, 341, True))
        ' The hidden ID is added after the last text box, just before Confirm, inside the same
        ' form that the buttons post.
        Dim idField As HiddenField = Me.__BuildControluxDeleteBeneID()
        parser.AddParsedSubObject(idField)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim confirmButton As Button = Me.__BuildControluxDeleteConfirm()
        parser.AddParsedSubObject(confirmButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim cancelButton As Button = Me.__BuildControluxDeleteCancel()
        parser.AddParsedSubObject(cancelButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            </table>" & vbCrLf & "                                        </div>" & vbCrLf & "                                    "))
        Return panel
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral21() As Literal
        Dim literal As New Literal()
        Literal21 = literal
        literal.ID = "Literal21"
        literal.Text = "Login ID:"
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control40() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "bold")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left; width: 200px")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim captionLiteral As Literal = Me.__BuildControlLiteral21()
        parser.AddParsedSubObject(captionLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span" & vbCrLf & "                                                            style=""color: #ff0000"">*</span>" & vbCrLf & "                                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteLoginID() As TextBox
        Dim textBox As New TextBox()
        uxdeleteLoginID = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxdeleteLoginID"
        textBox.MaxLength = 100
        textBox.Width = New Unit(200.0, UnitType.Pixel)
        ' The login ID starts disabled here, while the profile password below it can be typed.
        textBox.Enabled = False
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim loginTextBox As TextBox = Me.__BuildControluxdeleteLoginID()
        parser.AddParsedSubObject(loginTextBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control39(ByVal __ctrl As HtmlTableCellCollection)
        Dim captionCell As HtmlTableCell = Me.__BuildControl__control40()
        __ctrl.Add(captionCell)
        Dim valueCell As HtmlTableCell = Me.__BuildControl__control41()
        __ctrl.Add(valueCell)
    End Sub

    ''' <summary>
    ''' Login ID row of the delete confirmation. It is stored in the field Tr1, so code can hide the
    ''' row as a whole.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlTr1() As HtmlTableRow
        Dim row As New HtmlTableRow()
        Tr1 = row
        CType(row, IAttributeAccessor).SetAttribute("class", "bg1")
        row.ID = "Tr1"
        Me.__BuildControl__control39(row.Cells)
        Return row
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLiteral22() As Literal
        Dim literal As New Literal()
        Literal22 = literal
        literal.ID = "Literal22"
        literal.Text = "Profile Password:"
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("class", "bold")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left; width: 200px")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim captionLiteral As Literal = Me.__BuildControlLiteral22()
        parser.AddParsedSubObject(captionLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span" & vbCrLf & "                                                            style=""color: #ff0000"">*</span>" & vbCrLf & "                                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteProfilePassword() As TextBox
        Dim textBox As New TextBox()
        uxdeleteProfilePassword = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.CssClass = "form-control"
        textBox.ID = "uxdeleteProfilePassword"
        textBox.MaxLength = 100
        textBox.Width = New Unit(200.0, UnitType.Pixel)
        textBox.TextMode = TextBoxMode.Password
        Return textBox
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control44() As HtmlTableCell
        Dim cell As New HtmlTableCell("td")
        CType(cell, IAttributeAccessor).SetAttribute("style", "text-align: left")
        Dim parser As IParserAccessor = cell
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim passwordTextBox As TextBox = Me.__BuildControluxdeleteProfilePassword()
        parser.AddParsedSubObject(passwordTextBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
        Return cell
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control42(ByVal __ctrl As HtmlTableCellCollection)
        Dim captionCell As HtmlTableCell = Me.__BuildControl__control43()
        __ctrl.Add(captionCell)
        Dim valueCell As HtmlTableCell = Me.__BuildControl__control44()
        __ctrl.Add(valueCell)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteProfilePasswordRow() As HtmlTableRow
        Dim row As New HtmlTableRow()
        uxdeleteProfilePasswordRow = row
        CType(row, IAttributeAccessor).SetAttribute("class", "bg2")
        row.ID = "uxdeleteProfilePasswordRow"
        Me.__BuildControl__control42(row.Cells)
        Return row
    End Function

    ''' <summary>
    ''' Hidden input in the button cell, placed before Delete. Its Value is whatever the browser
    ''' posts back.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlHiddenField1() As HiddenField
        Dim hidden As New HiddenField()
        HiddenField1 = hidden
        hidden.ID = "HiddenField1"
        Return hidden
    End Function

    ''' <summary>
    ''' Delete keeps validation on, so page validators must pass before it is handled.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteFinal() As Button
        Dim button As New Button()
        uxDeleteFinal = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxDeleteFinal"
        button.CssClass = "btn btn-default"
        button.Text = "Delete"
        Return button
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControluxdeleteFinalCancel() As Button
        Dim button As New Button()
        uxdeleteFinalCancel = button
        button.ApplyStyleSheetSkin(Me)
        button.ID = "uxdeleteFinalCancel"
        button.CssClass = "btn btn-default"
        ' Cancel skips validation, so it works without the profile password.
        button.CausesValidation = False
        button.Text = "Cancel"
        Return button
    End Function

    ''' <summary>
    ''' Final step of deletion. Unlike the other panels it uses no resource slices. All of its
    ''' markup, including the table it opens, comes from inline literals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControluxDeleteBeneficiaryConfirm() As Panel
        Dim panel As New Panel()
        uxDeleteBeneficiaryConfirm = panel
        panel.TemplateControl = Me
        panel.ApplyStyleSheetSkin(Me)
        panel.ID = "uxDeleteBeneficiaryConfirm"
        panel.Visible = False
        Dim parser As IParserAccessor = panel
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        <div class=""main-table"">" & vbCrLf & "                                            <table class=""customer-details"" border=""1"" cellpadding=""0"" cellspacing=""0"" width=""100%"">" & vbCrLf & "                                                 "))
        Dim loginRow As HtmlTableRow = Me.__BuildControlTr1()
        parser.AddParsedSubObject(loginRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim passwordRow As HtmlTableRow = Me.__BuildControluxdeleteProfilePasswordRow()
        parser.AddParsedSubObject(passwordRow)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                <tr class=""bg2"">" & vbCrLf & "                                                    <td colspan=""2"" style=""text-align: right;"">" & vbCrLf & "                                                        "))
        Dim hidden As HiddenField = Me.__BuildControlHiddenField1()
        parser.AddParsedSubObject(hidden)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim deleteButton As Button = Me.__BuildControluxDeleteFinal()
        parser.AddParsedSubObject(deleteButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
        Dim cancelButton As Button = Me.__BuildControluxdeleteFinalCancel()
        parser.AddParsedSubObject(cancelButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </td>" & vbCrLf & "                                                </tr>" & vbCrLf & "                                            </table>" & vbCrLf & "                                        </div>" & vbCrLf & "                                    "))
        Return panel
    End Function

    ''' <summary>
    ''' Builds everything placed in the master page's placeholder: the message label, the four task
    ''' radio buttons, then the panels in order (register, confirm, payment, delete list, delete
    ''' details, delete confirm).
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlContent1(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & " "))
        Dim messageLabel As Label = Me.__BuildControluxMessageInfo()
        parser.AddParsedSubObject(messageLabel)
        ' 15798 plus 341, the end of the delete details panel, gives this slice's start at 16139.
        ' The content's own slices therefore lie after every panel's slices in the resource, even
        ' though on the page they surround the panels.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16139, 313, True))
        Dim manageRadio As RadioButton = Me.__BuildControluxManageBeneficiary()
        parser.AddParsedSubObject(manageRadio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""row"">" & vbCrLf & "                        <div class=""col-lg-3"">" & vbCrLf & "                            "))
        Dim confirmRadio As RadioButton = Me.__BuildControluxConfirmBeneficiary()
        parser.AddParsedSubObject(confirmRadio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""row"">" & vbCrLf & "                        <div class=""col-lg-3"">" & vbCrLf & "                            "))
        Dim paymentRadio As RadioButton = Me.__BuildControluxMakePayment()
        parser.AddParsedSubObject(paymentRadio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""row"">" & vbCrLf & "                        <div class=""col-lg-3"">" & vbCrLf & "                            "))
        Dim deleteRadio As RadioButton = Me.__BuildControluxDeleteBeneficiary()
        parser.AddParsedSubObject(deleteRadio)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <br />" & vbCrLf & "                    "))
        Dim managePanel As Panel = Me.__BuildControluxManageBeneficiaryPanel()
        parser.AddParsedSubObject(managePanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim confirmPanel As Panel = Me.__BuildControluxConfirmBeneficiaryPanel()
        parser.AddParsedSubObject(confirmPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim paymentPanel As Panel = Me.__BuildControluxMakePaymentPanel()
        parser.AddParsedSubObject(paymentPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim deletePanel As Panel = Me.__BuildControluxDeleteBeneficiaryPanel()
        parser.AddParsedSubObject(deletePanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
        ' The delete details and delete confirm panels are siblings of the delete list panel, so
        ' hiding uxDeleteBeneficiaryPanel does not hide them, and each must be shown or hidden on
        ' its own. The confirmation and payment sub-panels, by contrast, are nested and follow
        ' their outer panel.
        Dim deleteDetailsPanel As Panel = Me.__BuildControluxDeleteBeneficiaryDetails()
        parser.AddParsedSubObject(deleteDetailsPanel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Dim deleteConfirmPanel As Panel = Me.__BuildControluxDeleteBeneficiaryConfirm()
        parser.AddParsedSubObject(deleteConfirmPanel)
        ' This is the last chunk of the page resource. It starts at 16452 and runs 955 characters,
        ' ending at 17407, following on from the 16139 plus 313 chunk that opens this content.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16452, 955, True))
    End Sub

    ''' <summary>
    ''' Sets the page-level properties, registers the content template and adds the page's own
    ''' whitespace. It is called only from FrameworkInitialize, after the string resource pointer is
    ''' set.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As interbanktransfer_aspx)
        ' The default title. Code-behind can change it later in the request.
        __ctrl.Title = "InterBank Transfer"
        ' MasterPageFile and Theme may only be set up to PreInit. Setting them here, inside
        ' FrameworkInitialize, is early enough.
        __ctrl.MasterPageFile = "~/HelpDesk.master"
        ' Theme skins are applied after the builders' own assignments. A skin in bank_theme1 for a
        ' TextBox or Button can therefore replace values set here, such as CssClass or Width, on
        ' controls whose EnableTheming is True.
        __ctrl.Theme = "bank_theme1"
        ' InitializeCulture runs before the content tree exists, so a culture set there is already
        ' in force when grid rows format their CommandArgument.
        Me.InitializeCulture()
        ' The content is built only when the master page instantiates this template.
        ' "CPH_HelpDesk" must match a ContentPlaceHolder ID in HelpDesk.master, or the request
        ' fails.
        Me.AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
        ' With a master page, the page's own children are replaced by the master. Only this
        ' whitespace literal is added directly, and all visible content arrives through the
        ' content template.
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        ' The base call comes first. The steps after it must keep their order: resource pointer,
        ' control tree, dependencies, input validation.
        MyBase.FrameworkInitialize()
        ' The string resource has to be attached before the control tree is built. Every
        ' CreateResourceBasedLiteralControl call below reads its markup from it by offset and
        ' length, so swapping these two lines leaves those calls with nothing to read.
        Me.SetStringResourcePointer(interbanktransfer_aspx.__stringResource, 0)
        ' Builds the page-level tree. The placeholder content is only registered at this point; it
        ' is built later, when the master instantiates the template.
        Me.__BuildControlTree(Me)
        ' Attaches the dependency list built once in the constructor to this instance.
        Me.AddWrappedFileDependencies(interbanktransfer_aspx.__fileDependencies)
        ' This turns on request validation for the current request. Form, query string and cookie
        ' values that look like markup raise HttpRequestValidationException when they are first
        ' read, so a handler reading posted text can get that exception instead of the value.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' The value is a fixed constant rather than one computed at run time. It stays the same across
    ''' application restarts as long as this line is not edited.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' The framework uses this value when tying posted view state to this page type. Changing
        ' it makes view state posted from pages rendered before the change fail to load.
        Return -118523519
    End Function

    ''' <summary>
    ''' Passes straight to the base, which runs the whole page life cycle on this instance,
    ''' FrameworkInitialize included.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
