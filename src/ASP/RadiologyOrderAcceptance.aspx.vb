' Builds the radiology order acceptance page as a server control tree under the RadiologyMaster
' master page, with a head block made of stored UTF-8 resource text and a main block made of a
' progress banner and an UpdatePanel. The panel holds counters, a date range, search filters, a
' repeater of order rows and action buttons. FrameworkInitialize points the page at the shared
' string resource and then calls __BuildControlTree, which registers two content templates whose
' builders call the __BuildControl functions in markup order. Each builder creates a control,
' stores it in an inherited field where one exists, sets its attributes and returns it to its
' parent. Repeater rows are filled by DataBinding handlers that read named columns from each
' RepeaterItem's DataItem, and the shared fields are filled by the first constructor call and
' reused afterwards.
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' The page type behind RadiologyOrderAcceptance.aspx. It inherits Radiology_OrderAcceptance,
    ''' so every control field assigned with Me.X below is declared on that base type. Implementing
    ''' IRequiresSessionState makes ASP.NET give each request read-write session access and hold the
    ''' session for the length of the request.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class radiology_radiologyorderacceptance_aspx
        Inherits Global.Radiology_OrderAcceptance
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared flag that guards the one-time setup in the constructor. Because it is Shared, the
        ''' resource read and the dependency list are built once per application domain rather than
        ''' once per request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the string resource read on first construction. FrameworkInitialize hands it back
        ''' to each instance through SetStringResourcePointer, and every WriteUTF8ResourceString and
        ''' CreateResourceBasedLiteralControl call reads its offset and length ranges from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the eight files this page depends on. FrameworkInitialize attaches it to
        ''' each instance, so a change to any listed file invalidates the compiled page.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Sets the virtual path, fills the shared resource and dependency fields on first use, and
        ''' sets the script timeout on every construction. The timeout line sits outside the If
        ''' block, so it runs for each request and not just the first.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' The base constructor must run first so that the page members used below, such as
            ' ReadStringResource and Server, exist when they are called.
            MyBase.New()
            ' The app-relative path identifies this page to the framework. Relative URLs such as
            ' "~/img/search.png" in the tree are resolved against it.
            Me.AppRelativeVirtualPath = "~/Radiology/RadiologyOrderAcceptance.aspx"
            ' The check and the set of __initialized at the end are not locked. Two first requests
            ' arriving together can therefore both run the block, and each would assign the same
            ' kind of values to the shared fields.
            If Not __initialized Then
                ' Reads the resource once and caches it in the shared field. Every later instance
                ' reuses it through SetStringResourcePointer in FrameworkInitialize.
                __stringResource = Me.ReadStringResource()
                ' In VB the array bound is the upper index, so New String(7) {} holds eight slots,
                ' indexed 0 through 7. Adding a dependency means raising this bound and filling
                ' the new slot; otherwise the assignment throws IndexOutOfRangeException.
                Dim dependencies() As String = New String(7) {}
                dependencies(0) = "~/Radiology/RadiologyOrderAcceptance.aspx"
                dependencies(1) = "~/Radiology/RadiologyMaster.master"
                dependencies(2) = "~/Radiology/RadiologyMaster.master.vb"
                dependencies(3) = "~/UIComponents/Alerts.ascx"
                dependencies(4) = "~/UIComponents/Alerts.ascx.vb"
                dependencies(5) = "~/UIComponents/ToolBar.ascx"
                dependencies(6) = "~/UIComponents/ToolBar.ascx.vb"
                dependencies(7) = "~/Radiology/RadiologyOrderAcceptance.aspx.vb"
                ' Converts the virtual paths into the wrapped form that AddWrappedFileDependencies
                ' expects. The markup, the master page, both user controls and their code files
                ' are all listed, so editing any of them forces a rebuild.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set only after both shared fields are filled, so a failure earlier in the block
                ' leaves the flag False and the next construction retries the whole setup.
                __initialized = True
            End If
            ' HttpServerUtility.ScriptTimeout is measured in seconds. It is assigned on each
            ' construction, which gives every request to this page a very long execution limit.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of handlers by method name, such as
        ''' Page_Load. Page events take effect only if the base class attaches them explicitly with
        ''' Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builder for the "head" content placeholder. Instead of adding child controls, it
        ''' installs a render delegate, so the head block is written straight to the output stream
        ''' when the page renders.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            ' With a render method delegate set, the placeholder's content is produced entirely by
            ' __RenderContent1 at render time. The ClientID values it writes are read then, after
            ' the control tree and naming containers are final.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContent1))
        End Sub

        ''' <summary>
        ''' Writes the head block as six consecutive resource slices with control client ids placed
        ''' between them. Each slice starts where the previous one ended: 0+11583=11583,
        ''' 11583+1077=12660, 12660+1367=14027, 14027+13300=27327, 27327+623=27950, and 27950+15203
        ''' reaches 43153, where the repeater header slice begins.
        ''' </summary>
        Private Sub __RenderContent1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 0, 11583, True)
            ' Emits the id that LBLselectedCNT renders with, so markup in the head can locate that
            ' label. The id includes the master page and content placeholder prefixes, which is
            ' why it is taken from ClientID rather than written as the plain "LBLselectedCNT".
            __w.Write(LBLselectedCNT.ClientID)
            Me.WriteUTF8ResourceString(__w, 11583, 1077, True)
            __w.Write(LBLselectedCNT.ClientID)
            Me.WriteUTF8ResourceString(__w, 12660, 1367, True)
            ' Same approach for the hidden BTNsearchProcess button. Its ClientID is written twice
            ' in the head block, and LBLselectedCNT's three times, so renaming either control or
            ' moving it to another naming container changes every spot automatically.
            __w.Write(BTNsearchProcess.ClientID)
            Me.WriteUTF8ResourceString(__w, 14027, 13300, True)
            __w.Write(LBLselectedCNT.ClientID)
            Me.WriteUTF8ResourceString(__w, 27327, 623, True)
            __w.Write(BTNsearchProcess.ClientID)
            Me.WriteUTF8ResourceString(__w, 27950, 15203, True)
        End Sub

        ''' <summary>
        ''' Template body for UpdateProgress1. It adds a single literal holding the "Processing..
        ''' Please Wait..." message box, with fixed width and position styles and the
        ''' divNormalMessage class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' The message is plain literal markup, so changing the wording or layout needs no
            ' server-side code; UpdateProgress shows and hides the whole template.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""width: 18%; top: 10%; left: 34%;"" class=""divNormalMessage"">" & vbCrLf & "                Processing.. Please Wait..." & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        ''' <summary>
        ''' Builds the progress indicator shown during asynchronous postbacks. Its template is
        ''' produced lazily by __BuildControl__control2 through a CompiledTemplateBuilder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdateProgress1() As UpdateProgress
            Dim __ctrl As UpdateProgress = New UpdateProgress()
            Me.UpdateProgress1 = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            __ctrl.ID = "UpdateProgress1"
            ' Ties the indicator to the UpdHome panel by its server ID. If that panel's ID
            ' changes, this string must change too, or the message will not appear during its
            ' postbacks.
            __ctrl.AssociatedUpdatePanelID = "UpdHome"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden client-side button inside the panel. It is a plain type="button" HtmlInputButton
        ''' with display:none, so it never submits the form by itself and is reached only through
        ''' its id.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnBarcodePrint() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnBarcodePrint = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnBarcodePrint"
            ' Inline display:none keeps the button out of the layout while it still renders in the
            ' HTML.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Counter label with an initial text of "0". LBlvvip, LBLvip, LBLhp, LBLip, LBLop,
        ''' LBLemergency and LBLtotal all follow this same pattern, each set to 18px font; only
        ''' LBLtotal also adds bold.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBlvvip() As Label
            Dim __ctrl As Label = New Label()
            Me.LBlvvip = __ctrl
            __ctrl.TemplateControl = Me
            ' ApplyStyleSheetSkin applies any skin for Label from the page's StyleSheetTheme
            ' before the explicit attributes below, so the inline Style set next wins where the
            ' two overlap.
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 18px;")
            __ctrl.ID = "LBlvvip"
            ' "0" is only the first-render text. Once server code changes a label, its later value
            ' is carried across postbacks in view state, so the counter does not snap back to "0"
            ' on each round trip.
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLvip() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLvip = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 18px;")
            __ctrl.ID = "LBLvip"
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLhp() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLhp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 18px;")
            __ctrl.ID = "LBLhp"
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLip() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLip = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 18px;")
            __ctrl.ID = "LBLip"
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLop() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLop = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 18px;")
            __ctrl.ID = "LBLop"
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLemergency() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLemergency = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-size: 18px;")
            __ctrl.ID = "LBLemergency"
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the total counter, which differs from the other six counters only in its bold
        ''' style.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLtotal() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLtotal = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "font-weight: bold; font-size: 18px;")
            __ctrl.ID = "LBLtotal"
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        ''' <summary>
        ''' From-date input of the date range. Together with txtTdate and btnshow it takes tab
        ''' indexes 1 to 3, so those three receive focus first.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtFdate() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtFdate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtFdate"
            ' Name differs in case from ID ("txtFDate" versus "txtFdate"). Client code that looks
            ' the field up by id must use the ID spelling.
            __ctrl.Name = "txtFDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;" & vbCrLf & "                    margin-left: 5px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "1")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "")
            ' autocomplete="off" stops the browser offering earlier entries over the field.
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return __ctrl
        End Function

        ''' <summary>
        ''' To-date input that mirrors txtFdate, with tab index 2. Its Name is "txtTDate" while its
        ''' ID is "txtTdate".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtTdate() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtTdate = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtTdate"
            __ctrl.Name = "txtTDate"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 70px;" & vbCrLf & "                    margin-left: 5px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "2")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "")
            CType(__ctrl, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return __ctrl
        End Function

        ''' <summary>
        ''' "Show" button for the date range. As a type="button" HtmlInputButton it does not submit
        ''' the form by itself.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnshow() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.btnshow = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnshow"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            __ctrl.Value = "Show"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "3")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Container for the date range row, absolutely positioned at left 22% and width 39%. The
        ''' From and To spans are literal markup, interleaved with the two inputs and the Show
        ''' button.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDivOrderAcceptance() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.DivOrderAcceptance = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "DivOrderAcceptance"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position: absolute; left: 22%; width: 39%;")
            Dim __parser As IParserAccessor = __ctrl
            ' Each label span has id="" and cursor: default. They are static text and carry no
            ' server-side state.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <span id="""" class=""UserName"" style=""cursor: default; margin-left: 10px; font-size: 12px;" & vbCrLf & "                    padding-right: 30px; font-weight: bold; color: Black"">From</span>" & vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControltxtFdate())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <span id="""" class=""UserName"" style=""cursor: default; margin-left: 10px; font-size: 12px;" & vbCrLf & "                    padding-right: 30px; font-weight: bold; color: Black"">To</span>" & vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControltxtTdate())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlbtnshow())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ' Returning the div with its children already attached lets __BuildControl__control3
            ' add the whole date row in one call.
            Return __ctrl
        End Function

        ''' <summary>
        ''' First option of the search-mode selector, value "BW". Its text names the Alt+1 shortcut;
        ''' the keyboard handling for that shortcut is not defined in this class.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "BW"
            __ctrl.Text = "Bill# Wise [Alt+1]"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "PW"
            __ctrl.Text = "Patient ID Wise [Alt+2]"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "PNW"
            __ctrl.Text = "Patient Name Wise [Alt+3]"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Search-mode selector with three options in order: BW, PW and PNW. The order matters
        ''' because the first option is the initial selection, and hidSelectedBaseSearch's default
        ''' assumes it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbWiseSelection() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.cmbWiseSelection = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "cmbWiseSelection"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 10%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "4")
            Dim __parser As IParserAccessor = __ctrl
            ' Options are added in document order, so BW ends up at index 0. Reordering these
            ' calls changes the default mode shown on first load.
            __parser.AddParsedSubObject(Me.__BuildControl__control4())
            __parser.AddParsedSubObject(Me.__BuildControl__control5())
            __parser.AddParsedSubObject(Me.__BuildControl__control6())
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden copy of the chosen search mode. It starts as "BW" to match the selector's first
        ''' option, so a request made before any change still carries a valid mode.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSelectedBaseSearch() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSelectedBaseSearch = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' On a postback the value posted by the browser replaces this default, so "BW" applies
            ' only to the first render.
            __ctrl.Value = "BW"
            __ctrl.ID = "hidSelectedBaseSearch"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Free-text search box. Its placeholder "Bill #" matches the default BW mode, so on first
        ''' load the prompt agrees with the selected mode.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtID() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtID = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtID"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 9%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Bill #")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "5")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Leading option of cmbType, with an empty value and the text "--Type--". Because it is
        ''' added first, the list starts with no type chosen.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = ""
            __ctrl.Text = "--Type--"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "C"
            __ctrl.Text = "Cash"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "M"
            __ctrl.Text = "Complimentary"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "R"
            __ctrl.Text = "Credit"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "I"
            __ctrl.Text = "Inpatient"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "O"
            __ctrl.Text = "OP-Credit"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bill-type selector with six options: empty, C (Cash), M (Complimentary), R (Credit), I
        ''' (Inpatient) and O (OP-Credit). The letters are the option values, while the words are
        ''' only shown.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbType() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.cmbType = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "cmbType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 9%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "6")
            Dim __parser As IParserAccessor = __ctrl
            ' The empty placeholder is added before the coded options, so it is the initial
            ' selection.
            __parser.AddParsedSubObject(Me.__BuildControl__control7())
            __parser.AddParsedSubObject(Me.__BuildControl__control8())
            __parser.AddParsedSubObject(Me.__BuildControl__control9())
            __parser.AddParsedSubObject(Me.__BuildControl__control10())
            __parser.AddParsedSubObject(Me.__BuildControl__control11())
            __parser.AddParsedSubObject(Me.__BuildControl__control12())
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden copy of the selected bill type. It has no initial value, which lines up with
        ''' cmbType's empty first option.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSelectedType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSelectedType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSelectedType"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Empty-valued "--ALL--" option for the OP/IP filter, the default when nothing is chosen.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = ""
            __ctrl.Text = "--ALL--"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "O"
            __ctrl.Text = "OP"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "I"
            __ctrl.Text = "IP"
            Return __ctrl
        End Function

        ''' <summary>
        ''' OP/IP filter with values "", "O" and "I". The same letters appear in the bmc_ipop column
        ''' tested in __DataBind__control39 to show the OP or IP marker.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcmbOPIP() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.cmbOPIP = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "cmbOPIP"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 7%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "7")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(Me.__BuildControl__control13())
            __parser.AddParsedSubObject(Me.__BuildControl__control14())
            __parser.AddParsedSubObject(Me.__BuildControl__control15())
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden copy of the OP/IP selection. It starts empty to match the "--ALL--" option.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSelectedIPOP() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSelectedIPOP = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSelectedIPOP"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Investigation search box. Its second class, clsDictList, is also carried by
        ''' txtPatientType and txtDoctor, so one class selector reaches all three lookup inputs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtInvestigation() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtInvestigation = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtInvestigation"
            ' Each of these text boxes is paired with a hidden field (hidInvestigation,
            ' hidPatientType, hidDoctor). The box holds what the user sees and the hidden field
            ' travels with the form on postback.
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search clsDictList")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 9%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Investigation")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "8")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden partner of txtInvestigation. It starts empty and gets its value from the browser,
        ''' which posts it back with the form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidInvestigation() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidInvestigation = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidInvestigation"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Patient type lookup box, with tab index 9, paired with hidPatientType.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtPatientType() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtPatientType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtPatientType"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search clsDictList")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 9%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Patient Type")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "9")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidPatientType() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidPatientType = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPatientType"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Doctor lookup box, with tab index 10, paired with hidDoctor. It is the last filter input
        ''' before the search image.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtDoctor() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.txtDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "text")
            __ctrl.ID = "txtDoctor"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Search clsDictList")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width: 9%;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("placeholder", "Doctor")
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "10")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDoctor() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidDoctor"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Search trigger rendered as an Image control, not a button. It therefore never submits
        ''' the form, and its action comes entirely from the onclick attribute.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlbtnSearch() As Image
            Dim __ctrl As Image = New Image()
            Me.btnSearch = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            ' onclick is written as a raw attribute, so the browser runs activateSearch() and no
            ' server-side Click event exists for this control.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "activateSearch();")
            __ctrl.CssClass = "NewButton focusfrmselection"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "top: 8px;")
            ' The "~/" path is resolved against the application root when the image renders, so
            ' the link stays correct whatever the master page's location.
            __ctrl.ImageUrl = "~/img/search.png"
            __ctrl.ID = "btnSearch"
            __ctrl.TabIndex = 11
            ' AccessKey "R" lets the browser focus or activate the image with its access-key
            ' modifier. The ToolTip text states Alt+R, the usual modifier.
            __ctrl.AccessKey = "R"
            __ctrl.ToolTip = "Search [Alt+R]"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Nurse-station selection container. It starts hidden with display:none and holds only
        ''' whitespace, so any content it later shows must be added by other code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivNurseStationSel() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divNurseStationSel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divNurseStationSel"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow  divNurseStationSel")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "left: 9px; display: none; width: 100%;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden button named BTNprocessSearch. It is type="button" and display:none, so it does
        ''' nothing unless it is invoked by its id.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNprocessSearch() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.BTNprocessSearch = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "BTNprocessSearch"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "button"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field for a nurse station code. It starts empty and round-trips through the form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnNSCode() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnNSCode = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnNSCode"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Header "select all" checkbox. It is not stored in a field; code reaches it by ID
        ''' "chkAllSelect" through FindControl on the repeater's header item, which acts as a naming
        ''' container.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "chkAllSelect"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "Select All")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Header template of rptRadiology: a resource slice, the select-all checkbox, then a
        ''' second slice. The slices run from 43153 for 1952 characters to 45105, then 749 more to
        ''' 45854, so they continue straight on from the head block's last slice.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' Resource-based literals keep long static markup out of the code. The third argument
            ' True matches the WriteUTF8ResourceString calls, so both read the same UTF-8 store
            ' the same way.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(43153, 1952, True))
            __parser.AddParsedSubObject(Me.__BuildControl__control17())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(45105, 749, True))
        End Sub

        ''' <summary>
        ''' Opening part of each row: the tr tag and the first td, whose title attribute and text
        ''' both show PT_NO.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As DataBoundLiteralControl
            ' DataBoundLiteralControl(3, 2) holds three static pieces and two bound slots,
            ' rendered as static0, data0, static1, data1, static2. With PT_NO = "123" the output
            ' is the tr tag, then <td title="123">, then 123, then the trailing whitespace.
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            __ctrl.TemplateControl = Me
            ' The static pieces split the title attribute open, so the first bound value lands
            ' between the two double quotes. Changing these strings must keep that quoting
            ' balanced.
            __ctrl.SetStaticString(0, vbCrLf & "                            <tr class=""TableData"" style=""height: 30px; cursor: pointer;"">" & vbCrLf & "                                <td title=""")
            __ctrl.SetStaticString(1, """>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(2, vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control19
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills both slots of the row's first cell from PT_NO, encoded for HTML because the
        ''' literal writes its strings verbatim.
        ''' </summary>
        Public Sub __DataBind__control19(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            ' BindingContainer is the RepeaterItem for the current row, and its DataItem is the
            ' bound row object. The column lookups below are late-bound default-indexer calls, so
            ' the bound rows must accept these names, as DataRowView does.
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Convert.ToString turns a DBNull column into an empty string, so a missing PT_NO
            ' renders as title="" and an empty cell rather than failing.
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PT_NO"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PT_NO"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        ''' <summary>
        ''' Per-row hidden field holding PT_NO. Every row declares ID "hidPTNO", and each
        ''' RepeaterItem is a naming container, so the rendered ids stay distinct and code finds the
        ''' field with FindControl on the item.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' All the per-row hidden fields share this pattern: a fixed ID, type="hidden", and a
            ' DataBinding handler that copies one column into Value.
            __ctrl.ID = "hidPTNO"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control20
            Return __ctrl
        End Function

        Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The value is stored unencoded in Value. The encoded copies in the literals are for
            ' display, while this copy is what posts back to the server.
            target.Value = System.Convert.ToString(container.DataItem("PT_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Patient name cell, whose literal has four static pieces and three bound slots: the
        ''' title, the photo tag and the visible name, in that order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As DataBoundLiteralControl
            ' The (4, 3) counts must equal the number of SetStaticString and SetDataBoundString
            ' indexes used. Adding a slot means raising both the count and the matching handler.
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(4, 3)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""tdLimit75"" title=""")
            __ctrl.SetStaticString(1, """>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(2, vbCrLf & "                                    ")
            __ctrl.SetStaticString(3, vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control21
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills the name cell. Slots 0 and 2 both hold the HTML-encoded PTC_NAME, and slot 1 holds
        ''' an img tag chosen by whether the row has a photo name.
        ''' </summary>
        Public Sub __DataBind__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PTC_NAME"), System.Globalization.CultureInfo.CurrentCulture)))
            ' When PTC_PATIENTIMAGENAME is present, src is PtImgPAth + "/PatientPhoto/" + name,
            ' HTML-encoded as a whole; for example, a path "X" and a name "a.jpg" give
            ' "X/PatientPhoto/a.jpg". When it is DBNull, a fixed nophoto.png tag is used. A null
            ' PtImgPAth turns into "", which leaves the src starting at "/PatientPhoto/".
            target.SetDataBoundString(1, If(Not IsDBNull(container.DataItem("PTC_PATIENTIMAGENAME")), "<img src='" & System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PtImgPAth"), System.Globalization.CultureInfo.CurrentCulture) & "/PatientPhoto/" & System.Convert.ToString(container.DataItem("PTC_PATIENTIMAGENAME"), System.Globalization.CultureInfo.CurrentCulture)) & "' style='width:20px;vertical-align: bottom;'/>", "<img src='../img/nophoto.png'  style='width:20px;vertical-align: bottom;' />"))
            target.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PTC_NAME"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        ''' <summary>
        ''' Hidden copy of PTC_NAME for the row, with ID "hidPTCNAME".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPTCNAME"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control22
            Return __ctrl
        End Function

        Public Sub __DataBinding__control22(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("PTC_NAME"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control23
            Return __ctrl
        End Function

        ''' <summary>
        ''' Writes the encoded PTC_SEX into the sex cell, which __BuildControl__control23 opens
        ''' after closing the name cell.
        ''' </summary>
        Public Sub __DataBind__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PTC_SEX"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPTCSEX"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control24
            Return __ctrl
        End Function

        Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("PTC_SEX"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control25
            Return __ctrl
        End Function

        ''' <summary>
        ''' Writes the encoded bill number bm_no into its cell. The matching raw value goes to
        ''' hidBMNO.
        ''' </summary>
        Public Sub __DataBind__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("bm_no"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBMNO"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control26
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies bm_no raw into hidBMNO so the posted form carries the row's bill number.
        ''' </summary>
        Public Sub __DataBinding__control26(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("bm_no"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBillSerial"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control27
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies bmc_Slno into hidBillSerial. The field sits in the bill cell, between hidBMNO and
        ''' hidBillCnt.
        ''' </summary>
        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("bmc_Slno"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBillCnt"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies bmc_cnt into hidBillCnt, the last of the three hidden bill fields in the
        ''' bill-number cell.
        ''' </summary>
        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("bmc_cnt"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""tdLimit75"" title='")
            __ctrl.SetStaticString(1, "'>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(2, vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control29
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills the date cell: the title and the text both show bmd_date in the dd/MM/yyyy hh:mm
        ''' tt pattern, with day first and 12-hour time plus an AM/PM marker. For example, five past
        ''' two in the afternoon shows as 02:05 PM. These strings are not HTML-encoded.
        ''' </summary>
        Public Sub __DataBind__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The static pieces for this cell use single quotes around title, unlike the double
            ' quotes elsewhere, so the formatted date must not contain a single quote for the
            ' markup to stay valid.
            target.SetDataBoundString(0, Format(container.DataItem("bmd_date"), "dd/MM/yyyy hh:mm tt"))
            target.SetDataBoundString(1, Format(container.DataItem("bmd_date"), "dd/MM/yyyy hh:mm tt"))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBMDDATE"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control30
            Return __ctrl
        End Function

        ''' <summary>
        ''' The hidden date is written with Convert.ToString under the current culture, not the
        ''' display pattern. The posted hidBMDDATE text can therefore differ in layout from what the
        ''' cell shows.
        ''' </summary>
        Public Sub __DataBinding__control30(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' Anything that parses hidBMDDATE after postback must use the same culture that
            ' produced it.
            target.Value = System.Convert.ToString(container.DataItem("bmd_date"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(1, vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control31
            Return __ctrl
        End Function

        ''' <summary>
        ''' Writes bmc_cacr encoded into its own cell. The raw value also goes to hidBillType, so
        ''' the shown and posted bill types come from the same column.
        ''' </summary>
        Public Sub __DataBind__control31(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("bmc_cacr"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBillType"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control32
            Return __ctrl
        End Function

        Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("bmc_cacr"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Procedure cell: a title and text showing pdc_desc, then a nested div whose style and
        ''' content come from PRODESC.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As DataBoundLiteralControl
            ' Five static pieces and four bound slots. Slot 2 lands inside the div's style
            ' attribute, and slot 3 follows the "- &nbsp;" prefix.
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(5, 4)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""tdLimit100"" title=""")
            __ctrl.SetStaticString(1, """>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(2, vbCrLf & "                                    <div style='")
            __ctrl.SetStaticString(3, "'>" & vbCrLf & "                                        - &nbsp;")
            __ctrl.SetStaticString(4, "</div>" & vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control33
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills the procedure cell. For example, with pdc_desc "CT" and PRODESC "Contrast", the
        ''' cell shows CT and then a block reading "- Contrast" at 91% font size.
        ''' </summary>
        Public Sub __DataBind__control33(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("pdc_desc"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("pdc_desc"), System.Globalization.CultureInfo.CurrentCulture)))
            ' When PRODESC is DBNull the div gets display:none, so the "- " prefix is hidden as
            ' well rather than left dangling.
            target.SetDataBoundString(2, If(IsDBNull(container.DataItem("PRODESC")), "display:none;", "display:block;font-size: 91%;"))
            ' Convert.ToString on a DBNull PRODESC gives "", so the hidden div is still well
            ' formed.
            target.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("PRODESC"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidTest"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control34
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies pdc_desc into hidTest, the first of five hidden fields placed in the procedure
        ''' cell.
        ''' </summary>
        Public Sub __DataBinding__control34(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("pdc_desc"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPrefixChar"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control35
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies pgc_Radordstartchar into hidPrefixChar for the row.
        ''' </summary>
        Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("pgc_Radordstartchar"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidPdcode"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control36
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies pd_code into hidPdcode for the row.
        ''' </summary>
        Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("pd_code"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnProDesc"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control37
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies PRODESC into hdnProDesc. A DBNull value becomes "" here, just as in the visible
        ''' div.
        ''' </summary>
        Public Sub __DataBinding__control37(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("PRODESC"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnTechInstns"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control38
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies TECHINSTNS into hdnTechInstns, the last hidden field before the doctor cell.
        ''' </summary>
        Public Sub __DataBinding__control38(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("TECHINSTNS"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Closes the procedure cell and builds the doctor, outlet and marker cells, then opens the
        ''' centred cell that takes the row checkbox.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As DataBoundLiteralControl
            ' Eleven static pieces around ten bound slots. Slots 4 to 9 each fall just before
            ' "cursor: pointer;" inside a style attribute, so each supplies the display rule for
            ' one marker: OP, IP, VVIP, VIP, emergency and HP.
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(11, 10)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""tdLimit75"" title=""")
            __ctrl.SetStaticString(1, """>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(2, vbCrLf & "                                </td>" & vbCrLf & "                                <td  class=""tdLimit75"" title=""")
            __ctrl.SetStaticString(3, """>" & vbCrLf & "                                    ")
            __ctrl.SetStaticString(4, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <div id=""DivOP"" class=""OP Legend"" style='")
            __ctrl.SetStaticString(5, "cursor: pointer;'>" & vbCrLf & "                                        OP" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <div id=""DivIP"" class=""IP Legend"" style='")
            __ctrl.SetStaticString(6, "cursor: pointer;'>" & vbCrLf & "                                        IP" & vbCrLf & "                                    </div>" & vbCrLf & "                                    <img alt=""VVIP"" src=""../Img/vvip.png"" id=""DivVvip"" style='")
            __ctrl.SetStaticString(7, "cursor: pointer;' />" & vbCrLf & "                                  " & vbCrLf & "                                    <img alt=""VIP"" src=""../Img/vip.png"" id=""DivVip""  style='")
            __ctrl.SetStaticString(8, "cursor: pointer;' />" & vbCrLf & "                                 " & vbCrLf & "                                    <img alt="""" src=""../Img/Emergency.png"" style='")
            __ctrl.SetStaticString(9, "cursor: pointer;" & vbCrLf & "                                        float: left;' title=""Mark as Emergency"" />" & vbCrLf & "                                    <div id=""DivHP"" class='Legend Priority HPSUM Type' style='")
            __ctrl.SetStaticString(10, "cursor: pointer;" & vbCrLf & "                                        float: left;' title='High Priority Requests'>" & vbCrLf & "                                        HP" & vbCrLf & "                                    </div>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: center;"">" & vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control39
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills the doctor, outlet and marker slots of the row.
        ''' </summary>
        Public Sub __DataBind__control39(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("doc_name"), System.Globalization.CultureInfo.CurrentCulture)))
            ' The title keeps the raw doc_name while the text uses StrConv ProperCase. For
            ' example, "MAIN WARD" in Outletname shows as "Main Ward". A DBNull name becomes ""
            ' without calling CStr, which would fail on DBNull.
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(If(Not IsDBNull(container.DataItem("doc_name")), StrConv(CStr(container.DataItem("doc_name")), VbStrConv.ProperCase), "")))
            target.SetDataBoundString(2, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Outletname"), System.Globalization.CultureInfo.CurrentCulture)))
            target.SetDataBoundString(3, System.Web.HttpUtility.HtmlEncode(If(Not IsDBNull(container.DataItem("Outletname")), StrConv(CStr(container.DataItem("Outletname")), VbStrConv.ProperCase), "")))
            ' bmc_ipop "O" shows the OP marker and "I" shows the IP marker. Any other value hides
            ' both, so a row shows at most one of the two.
            target.SetDataBoundString(4, If(container.DataItem("bmc_ipop") = "O", "display:block;", "display:none;"))
            target.SetDataBoundString(5, If(container.DataItem("bmc_ipop") = "I", "display:block;", "display:none;"))
            ' AndAlso stops before the comparison when PTC_PTTYPE is DBNull, so a null type hides
            ' the VVIP image. "VV" shows it inline with a 4px top margin, and "VI" does the same
            ' for the VIP image.
            target.SetDataBoundString(6, If(container.DataItem("PTC_PTTYPE") IsNot DBNull.Value AndAlso container.DataItem("PTC_PTTYPE") = "VV", "display:inline;margin-top:4px;", "display:none;"))
            target.SetDataBoundString(7, If(container.DataItem("PTC_PTTYPE") IsNot DBNull.Value AndAlso container.DataItem("PTC_PTTYPE") = "VI", "display:inline;margin-top:4px;", "display:none;"))
            ' BMC_ER "Y" shows the emergency image and BMC_PRIORITY "Y" shows the HP marker; any
            ' other value hides each of them.
            target.SetDataBoundString(8, If(container.DataItem("BMC_ER") = "Y", "display:block;", "display:none;"))
            target.SetDataBoundString(9, If(container.DataItem("BMC_PRIORITY") = "Y", "display:block;", "display:none;"))
        End Sub

        ''' <summary>
        ''' Per-row selection checkbox. It is placed in the centred cell opened by the last static
        ''' piece of __BuildControl__control39.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlInputCheckBox
            Dim __ctrl As HtmlInputCheckBox = New HtmlInputCheckBox()
            __ctrl.TemplateControl = Me
            __ctrl.ID = "chkSelect"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Per-row dropdown with ID "DRPfilimsize". It is built empty here, so its items must be
        ''' supplied after the row is created.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DRPfilimsize"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80% !important")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Per-row text box with ID "txtNoOfFilim" for a count.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtNoOfFilim"
            ' MaxLength 2 caps typed input at two characters, so the largest value the browser
            ' lets the user type is 99. The onkeypress handler filters keys on the client side
            ' only.
            __ctrl.MaxLength = 2
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "width: 80% !important")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Per-row label with ID "lblOrderNo". It renders empty until code sets its text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As Label
            Dim __ctrl As Label = New Label()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblOrderNo"
            __ctrl.Text = ""
            Return __ctrl
        End Function

        ''' <summary>
        ''' Remarks cell: an icon div whose style is bound, followed by a hidden flayoutDiv that
        ''' holds the remarks text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As DataBoundLiteralControl
            Dim __ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(3, 2)
            __ctrl.TemplateControl = Me
            __ctrl.SetStaticString(0, vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    <div id=""btnRemarkVal"" style='")
            __ctrl.SetStaticString(1, " background-image: url(""img/remarksIcon.png"");" & vbCrLf & "                                        width: 20px; height: 20px; background-repeat: no-repeat;' title='' />" & vbCrLf & "                                    <div id=""flayoutDiv"" style=""display: none;"">" & vbCrLf & "                                        ")
            __ctrl.SetStaticString(2, vbCrLf & "                                    </div>" & vbCrLf & "                                    ")
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBind__control44
            Return __ctrl
        End Function

        ''' <summary>
        ''' Decides whether the remarks icon shows, and fills the hidden layout div with the encoded
        ''' Remarks.
        ''' </summary>
        Public Sub __DataBind__control44(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            ' The icon hides only when Remarks, PRODESC and BillingRemark are all DBNull. If only
            ' BillingRemark has a value, the icon shows while the flayoutDiv text is "", because
            ' that div holds Remarks alone.
            target.SetDataBoundString(0, If(IsDBNull(container.DataItem("Remarks")) AndAlso IsDBNull(container.DataItem("PRODESC")) AndAlso IsDBNull(container.DataItem("BillingRemark")), "display:none;", "display:block;"))
            ' Remarks goes into the hidden flayoutDiv; BillingRemark reaches the page separately
            ' through hidBillingRemark.
            target.SetDataBoundString(1, System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(container.DataItem("Remarks"), System.Globalization.CultureInfo.CurrentCulture)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidBillingRemark"
            AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control45
            Return __ctrl
        End Function

        ''' <summary>
        ''' Copies BillingRemark into hidBillingRemark, the last control of the row before it
        ''' closes.
        ''' </summary>
        Public Sub __DataBinding__control45(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As HtmlInputHidden = CType(sender, HtmlInputHidden)
            Dim container As RepeaterItem = CType(target.BindingContainer, RepeaterItem)
            target.Value = System.Convert.ToString(container.DataItem("BillingRemark"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Item template: builds one table row by adding the bound literals, hidden fields and
        ''' inputs in a fixed sequence. The literals open and close the td tags, so the order of
        ''' these calls decides which cell each control lands in.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' Literal 19 opens the tr and the PT_NO cell; literal 21 closes that cell and opens
            ' the name cell. Each literal closes the previous cell, so every hidden field must be
            ' added before the next literal.
            __parser.AddParsedSubObject(Me.__BuildControl__control19())
            __parser.AddParsedSubObject(Me.__BuildControl__control20())
            __parser.AddParsedSubObject(Me.__BuildControl__control21())
            __parser.AddParsedSubObject(Me.__BuildControl__control22())
            __parser.AddParsedSubObject(Me.__BuildControl__control23())
            __parser.AddParsedSubObject(Me.__BuildControl__control24())
            __parser.AddParsedSubObject(Me.__BuildControl__control25())
            __parser.AddParsedSubObject(Me.__BuildControl__control26())
            ' Plain whitespace literals only format the output HTML and have no effect on the
            ' layout.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control27())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control28())
            __parser.AddParsedSubObject(Me.__BuildControl__control29())
            __parser.AddParsedSubObject(Me.__BuildControl__control30())
            __parser.AddParsedSubObject(Me.__BuildControl__control31())
            __parser.AddParsedSubObject(Me.__BuildControl__control32())
            __parser.AddParsedSubObject(Me.__BuildControl__control33())
            __parser.AddParsedSubObject(Me.__BuildControl__control34())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control35())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control36())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control37())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control38())
            ' Literal 39 ends with an open centred td, so chkSelect, added next, sits inside it.
            ' The following literal then closes that cell and opens the dropdown cell.
            __parser.AddParsedSubObject(Me.__BuildControl__control39())
            __parser.AddParsedSubObject(Me.__BuildControl__control40())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control41())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control42())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control43())
            __parser.AddParsedSubObject(Me.__BuildControl__control44())
            __parser.AddParsedSubObject(Me.__BuildControl__control45())
            ' Closes the last cell and the tr. Any column added to the row needs a matching column
            ' in the header markup, or the header and the data columns will no longer line up.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' Footer template: closes the tbody and the table that the header slices opened.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </tbody> </table>" & vbCrLf & "                        "))
        End Sub

        ''' <summary>
        ''' Repeater of order rows that wires up its header, item and footer builders. The templates
        ''' are instantiated per item when the repeater is bound, so a row's controls exist only
        ''' after DataBind.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlrptRadiology() As Repeater
            Dim __ctrl As Repeater = New Repeater()
            Me.rptRadiology = __ctrl
            __ctrl.TemplateControl = Me
            ' Each CompiledTemplateBuilder wraps a build method, and the repeater calls it once
            ' per template instance: once for the header and footer, and once per data row.
            __ctrl.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control16))
            __ctrl.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control18))
            __ctrl.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control46))
            __ctrl.ID = "rptRadiology"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Label for the selected count. It starts empty, and its ClientID is written into the head
        ''' block by __RenderContent1.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLBLselectedCNT() As Label
            Dim __ctrl As Label = New Label()
            Me.LBLselectedCNT = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LBLselectedCNT"
            __ctrl.CssClass = "UserName"
            __ctrl.Text = ""
            Return __ctrl
        End Function

        ''' <summary>
        ''' Process button. It is an HtmlInputButton, so it raises ServerClick. That event is
        ''' registered as an asynchronous trigger of UpdHome in __BuildControl__control48.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNprocess() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.BTNprocess = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "BTNprocess"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px;" & vbCrLf & "                                        width: 100px; cursor: pointer;")
            __ctrl.Value = "Process"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "13")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Reset button of type "button". It has no registered server event here, so it does not
        ''' post back by itself.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNReset() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.BTNReset = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "BTNReset"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "NewButton")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 5px;" & vbCrLf & "                                        width: 100px; cursor: pointer;")
            __ctrl.Value = "Reset"
            CType(__ctrl, IAttributeAccessor).SetAttribute("tabindex", "14")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Update button as a server Button, which submits the form. Because it sits inside
        ''' UpdHome, whose ChildrenAsTriggers defaults to True, its click causes an asynchronous
        ''' postback of the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNUpdate() As Button
            Dim __ctrl As Button = New Button()
            Me.BTNUpdate = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BTNUpdate"
            __ctrl.CssClass = "NewButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;" & vbCrLf & "                                        width: 100px;")
            __ctrl.Text = "Update"
            __ctrl.TabIndex = 15
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden server Button labelled "Sheet Process". Its ClientID is written into the head
        ''' block twice, so it can still be found by id even though display:none keeps it out of
        ''' sight.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNsearchProcess() As Button
            Dim __ctrl As Button = New Button()
            Me.BTNsearchProcess = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BTNsearchProcess"
            __ctrl.CssClass = "NewButton"
            ' The inline display:none only hides the button; it still renders and can still submit
            ' the form.
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;" & vbCrLf & "                                        width: 100px; display: none;")
            __ctrl.Text = "Sheet Process"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden server Button labelled "RightSide", built the same way as BTNsearchProcess but
        ''' not referenced from the head block.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNrightDivFill() As Button
            Dim __ctrl As Button = New Button()
            Me.BTNrightDivFill = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BTNrightDivFill"
            __ctrl.CssClass = "NewButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;" & vbCrLf & "                                        width: 100px; display: none;")
            __ctrl.Text = "RightSide"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden server Button labelled "saveAll", with the same hidden style as the two before
        ''' it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBTNsaveAll() As Button
            Dim __ctrl As Button = New Button()
            Me.BTNsaveAll = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BTNsaveAll"
            __ctrl.CssClass = "NewButton"
            CType(__ctrl, IAttributeAccessor).SetAttribute("Style", "margin-left: 5px;" & vbCrLf & "                                        width: 100px; display: none;")
            __ctrl.Text = "saveAll"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field for a serial number. It starts empty and is filled on the client or by
        ''' server code, then posted back.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidSerialNo() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidSerialNo = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidSerialNo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidLastSerial() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hidLastSerial = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidLastSerial"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field for filter text, posted back with the form like the other hidden fields in
        ''' the panel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhdnFilterTxt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.hdnFilterTxt = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnFilterTxt"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bold span with the Datacount class in the legend area after the table. It starts empty.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnVip() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnVip = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpnVip"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; margin-top: -5px;" & vbCrLf & "                            margin-left: -3px; padding-left: 5px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnVVip() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnVVip = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpnVVip"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; margin-top: -5px;" & vbCrLf & "                            margin-left: -3px; padding-left: 5px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnEmerg() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnEmerg = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpnEmerg"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "font-weight: bold; margin-top: -5px;" & vbCrLf & "                            margin-left: -3px; padding-left: 5px;cursor: default;")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Span placed after the OP legend markup. It carries the Datacount class and a negative
        ''' top margin to sit beside the marker.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnOp() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnOp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpnOp"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: -19px; margin-left: 8px;")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlSpnIp() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("span")
            Me.SpnIp = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "SpnIp"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "")
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "Datacount")
            Return __ctrl
        End Function

        ''' <summary>
        ''' Content template of UpdHome. It interleaves resource slices with the counters, the date
        ''' row, the filters, the nurse-station block, the repeater, the action buttons and the
        ''' legend spans. The slices run in order: 45854+365=46219, then 46939, 47255, 47570, 47895,
        ''' 48209, 48522, 48842, 49125, 49496, 51445, 51717, 52405, 52729 and 53011, ending at
        ''' 53011+641=53652.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' This slice starts at 45854, exactly where the header template's last slice ended.
            ' Inserting or resizing any slice therefore shifts every later offset.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(45854, 365, True))
            __parser.AddParsedSubObject(Me.__BuildControlbtnBarcodePrint())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(46219, 720, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBlvvip())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(46939, 316, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLvip())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(47255, 315, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLhp())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(47570, 325, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLip())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(47895, 314, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLop())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48209, 313, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLemergency())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48522, 320, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLtotal())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(48842, 283, True))
            ' The date row comes after the seven counters, which are separated by slices 46219 to
            ' 48842.
            __parser.AddParsedSubObject(Me.__BuildControlDivOrderAcceptance())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(49125, 371, True))
            __parser.AddParsedSubObject(Me.__BuildControlcmbWiseSelection())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            ' The hidden copies sit right after their selectors, so each visible choice and its
            ' posted value stay next to each other in the markup.
            __parser.AddParsedSubObject(Me.__BuildControlhidSelectedBaseSearch())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControltxtID())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlcmbType())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidSelectedType())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlcmbOPIP())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidSelectedIPOP())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControltxtInvestigation())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidInvestigation())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControltxtPatientType())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidPatientType())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControltxtDoctor())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidDoctor())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <img id=""imgAdvSearch"" src=""../img/ArrowDown.png"" style=""top: 8px; display: none;""" & vbCrLf & "                        alt=""Advance Search"" class=""NewButton"" title=""Click Here To Advan"" />" & vbCrLf & "                    "))
            ' The search image closes the filter strip; the 1949-character slice that follows
            ' carries the markup up to the nurse-station block.
            __parser.AddParsedSubObject(Me.__BuildControlbtnSearch())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(49496, 1949, True))
            __parser.AddParsedSubObject(Me.__BuildControldivNurseStationSel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNprocessSearch())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnNSCode())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(51445, 272, True))
            ' The repeater sits between two slices that frame the results table. Its header and
            ' footer add the table and tbody tags themselves.
            __parser.AddParsedSubObject(Me.__BuildControlrptRadiology())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(51717, 688, True))
            __parser.AddParsedSubObject(Me.__BuildControlLBLselectedCNT())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNprocess())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNReset())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNUpdate())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNsearchProcess())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNrightDivFill())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlBTNsaveAll())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidSerialNo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhidLastSerial())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            __parser.AddParsedSubObject(Me.__BuildControlhdnFilterTxt())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52405, 324, True))
            __parser.AddParsedSubObject(Me.__BuildControlSpnVip())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "               <img src='../Img/vvip.png'  alt='VVIP' title='VVIP' style=""margin-left: 1%;"" />" & vbCrLf & "               "))
            __parser.AddParsedSubObject(Me.__BuildControlSpnVVip())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <img alt="""" src=""../Img/Emergency.png"" title=""Emergency"" style="" cursor: default;margin-left: 1%;"" />" & vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlSpnEmerg())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(52729, 282, True))
            __parser.AddParsedSubObject(Me.__BuildControlSpnOp())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div style=""cursor: default;"" title=""In-Patient"" id=""DivIP"" class=""IP Legend LGShadow"">" & vbCrLf & "                    IP"))
            __parser.AddParsedSubObject(Me.__BuildControlSpnIp())
            ' The final slice closes the panel's content after the IP count span.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(53011, 641, True))
        End Sub

        ''' <summary>
        ''' Builds the trigger that makes BTNprocess's ServerClick update UpdHome asynchronously
        ''' instead of with a full page postback.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As AsyncPostBackTrigger
            Dim __ctrl As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            __ctrl.ControlID = "BTNprocess"
            ' EventName must name an event that the control raises. For an HtmlInputButton that is
            ' ServerClick, not Click.
            __ctrl.EventName = "ServerClick"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the triggers to the panel's Triggers collection. There is one trigger here, the
        ''' BTNprocess trigger.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control47(ByVal __ctrl As UpdatePanelTriggerCollection)
            __ctrl.Add(Me.__BuildControl__control48())
        End Sub

        ''' <summary>
        ''' Builds the main UpdatePanel. Its content comes from __BuildControl__control3 and its
        ''' trigger from __BuildControl__control47.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUpdHome() As UpdatePanel
            Dim __ctrl As UpdatePanel = New UpdatePanel()
            Me.UpdHome = __ctrl
            __ctrl.TemplateControl = Me
            ' The content template is built when the panel is initialized, so the inherited
            ' control fields inside it are set only once that has happened.
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            __ctrl.ID = "UpdHome"
            ' Triggers are added while the panel is being built, so they are in place before the
            ' page resolves ControlID "BTNprocess".
            Me.__BuildControl__control47(__ctrl.Triggers)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builder for ContentPlaceHolder1: the progress indicator comes first, then the update
        ''' panel, with whitespace literals between them.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ' UpdateProgress1 sits outside UpdHome, so it stays visible while the panel's content
            ' is being replaced during an asynchronous postback.
            __parser.AddParsedSubObject(Me.__BuildControlUpdateProgress1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControlUpdHome())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        ''' <summary>
        ''' Sets the page title and master page, prepares the culture, and registers the content for
        ''' the two placeholders.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As radiology_radiologyorderacceptance_aspx)
            __ctrl.Title = ""
            ' The master page must be set before the control tree is finished, since it supplies
            ' the "head" and "ContentPlaceHolder1" placeholders that the templates below fill.
            __ctrl.MasterPageFile = "~/Radiology/RadiologyMaster.master"
            ' InitializeCulture runs before any content is built, so a culture set there already
            ' applies when the templates format text.
            Me.InitializeCulture()
            ' The first argument must match a ContentPlaceHolder ID in RadiologyMaster.master. A
            ' mismatch means the content has nowhere to go.
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            ' Main content goes into ContentPlaceHolder1 through __BuildControlContent2.
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        ''' <summary>
        ''' Sets up each instance before its lifecycle runs: base setup first, then the resource
        ''' pointer, then the control tree, then the file dependencies, and finally request
        ''' validation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must come before __BuildControlTree, because the builders and __RenderContent1 read
            ' their slices from this resource by offset.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Attaches the shared dependency list to this instance, so edits to any of the eight
            ' files recompile the page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for this request, so form, query string and cookie
            ' values are checked for markup-like input when they are read.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed hash for this page type. It changes only when the page class itself is
        ''' rebuilt.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1817090724
        End Function

        ''' <summary>
        ''' Passes the request straight to the base Page handler, which runs the whole page
        ''' lifecycle.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
