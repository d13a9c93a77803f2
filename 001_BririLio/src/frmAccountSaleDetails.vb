' Shows and edits one sale for one account: its header fields, sale lines, payments, linked
' contacts and class types, and its link to a direct-debit arrangement in the Gecko system. Both
' constructors store the account and sale-header IDs and then call InitialiseForm. InitialiseForm
' fills the lists and, for an existing sale, loads lines, payments, totals and arrangement status
' in that order. intThisSalesHeaderID is the state most handlers read; it is 0 for a new sale
' until the first added item creates a header through CreateSalesHeader. Most edits save straight
' to the database and reload the affected grid, and CalcSaleTotals then recomputes totals from
' what the grids show. The arrangement label's colour and Tag double as state: the colour decides
' whether an arrangement is reopened, and the Tag holds the arrangement ID that the payment sync
' reads.
Imports System.Data.SqlClient
Imports Gecko

Public Class frmAccountSaleDetails
    ''' <summary>
    ''' Account whose contacts are listed; CreateSalesHeader assigns any new sale header to it.
    ''' </summary>
    Private intThisAccountID As Integer = 0
    ''' <summary>
    ''' Sale header being shown. 0 means no sale exists yet; CreateSalesHeader sets it to the new
    ''' ID, or to -1 when the save fails. Handlers test for a positive value before they touch the
    ''' database record.
    ''' </summary>
    Private intThisSalesHeaderID As Integer = 0
    ''' <summary>
    ''' Set true only at the end of InitialiseForm, so chkActive changes made while the form loads
    ''' do not save the header.
    ''' </summary>
    Private blnFormLoaded As Boolean = False
    ''' <summary>
    ''' btnArrangement_Click compares the arrangement label's BackColor with this value, so the
    ''' colour also works as the linked-and-active flag, not just as display.
    ''' </summary>
    Private colArngActive As Color = Color.LawnGreen
    ''' <summary>
    ''' Marks the arrangement label as inactive, unlinked or failed; wherever it is applied, the Tag
    ''' is cleared or set to "0" as well.
    ''' </summary>
    Private colArngError As Color = Color.Red

    Public Event AccountStatusChanged(ByVal NewStatus As Integer)


    ''' <summary>
    ''' Leaves the sale-header ID at 0, so the form starts as a new sale until the first added item
    ''' creates a header.
    ''' </summary>
    Sub New(ByVal AccountID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        intThisAccountID = AccountID
        ' Must run after the ID fields are set, because InitialiseForm reads both of them.
        InitialiseForm()
    End Sub

    ''' <summary>
    ''' Stores the header ID before InitialiseForm runs, so that call loads the sale's lines,
    ''' payments and arrangement state.
    ''' </summary>
    Sub New(ByVal AccountID As Integer, ByVal SalesHeaderID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        intThisAccountID = AccountID
        intThisSalesHeaderID = SalesHeaderID
        InitialiseForm()
    End Sub

    ''' <summary>
    ''' Resets every display field and fills the contact and class-type lists. Lines, payments,
    ''' totals and arrangement status are loaded only when a sale header exists.
    ''' </summary>
    Private Sub InitialiseForm()
        ' Me.Tag mirrors the loaded header's slhID; LoadSaleLines overwrites this "0" when it
        ' finds a header.
        Me.Tag = "0"
        txtSaleID.Text = ""
        dtpSaleDate.Value = Now()
        lblPmtCount.Text = "0"
        txtPrice.Text = "$0.00" : txtTax.Text = "$0.00" : txtTotal.Text = "$0.00"
        lblPaid.Text = "$0.00" : lblBalance.Text = "$0.00"
        chkActive.Checked = True

        LoadContactsAll()           'Load all the contacts that are valid and Link them to this account
        LoadClassTypes()            'Load the available Class options and link them to this account

        ' Payments must load before the second CalcSaleTotals. LoadSaleLines already calls
        ' CalcSaleTotals, but grdPayments is still empty at that point, so the paid and balance
        ' figures are only right after the later call.
        If intThisSalesHeaderID > 0 Then
            LoadSaleLines()
            Application.DoEvents()

            LoadPayments()
            Application.DoEvents()

            CalcSaleTotals()
            Application.DoEvents()

            ' Sets the label colour and Tag that btnArrangement_Click and btnGeckoSync_Click
            ' depend on.
            CheckArng()
            Application.DoEvents()
        Else
            ' A new sale starts with every listed contact checked, which overrides the states
            ' LoadContactsAll set.
            For i As Integer = 0 To lstContacts.Items.Count - 1
                lstContacts.SetItemChecked(i, True)
            Next
        End If

        ' From here on, any change to chkActive, by code or by the user, saves the header through
        ' chkActive_CheckedChanged.
        blnFormLoaded = True
    End Sub
    ''' <summary>
    ''' Binds all contacts of the account into lstContacts and then sets each item's check state. An
    ''' item is checked by default and unchecked when an account is set and the contact has no link
    ''' to the current sale header.
    ''' </summary>
    Private Sub LoadContactsAll()
        Dim ag As New ElrotraGeneral
        ag.LoadDropdown_Contacts(lstContacts, pintElrotraBusinessID, intThisAccountID, True, SortOrder.Ascending)         'Show All Contacts
        ag.Dispose()

        ' Each list item is a DataRowView whose conID column carries the contact ID.
        For x As Integer = 0 To lstContacts.Items.Count - 1
            Dim coState As CheckState = CheckState.Checked

            ' With no account, every item stays checked. For a new sale the header ID passed is 0,
            ' and InitialiseForm re-checks every item afterwards anyway.
            If intThisAccountID > 0 Then
                Dim drv As DataRowView
                Dim intContactID As Integer
                drv = DirectCast(lstContacts.Items(x), DataRowView)
                If Not IsNothing(drv) Then
                    intContactID = CInt(drv.Item("conID"))

                    'Check in tblSalesContact to see if this contact is linked to this sales header so as to determine if that relationship existed before
                    If Not ag.SaleAndContactCheck(intThisSalesHeaderID, intContactID) Then coState = CheckState.Unchecked
                End If
            End If

            lstContacts.SetItemCheckState(x, coState)
        Next
    End Sub

    ''' <summary>
    ''' Binds the class types returned by ClassTypeList to lstClassTypes, then checks the ones
    ''' already linked to this sale in tblSalesClassType. For a new sale it checks only the entry
    ''' whose first column is 0.
    ''' </summary>
    Private Sub LoadClassTypes()
        Dim ag As New ElrotraGeneral
        ' DisplayMember and ValueMember must name columns that ClassTypeList returns, here
        ' ClassDesc and ClassTypeID.
        Dim dt As DataTable = ag.GetDataTable("exec ClassTypeList " + pintElrotraBusinessID.ToString + ", 1")
        lstClassTypes.DataSource = dt
        lstClassTypes.DisplayMember = "ClassDesc"
        lstClassTypes.ValueMember = "ClassTypeID"

        Dim dt2 As DataTable
        ' Only active links (sctStatus = 1) are pre-checked. With a header ID of 0, the query
        ' looks for rows stored under header 0.
        Dim strSQL As String = "select * From tblSalesClassType Where sctSalesHeaderID = " & intThisSalesHeaderID.ToString & " AND sctStatus = 1 "
        dt2 = ag.GetDataTable(strSQL)

        'Pre-select the class types that have been selected previously. 
        Dim coState As CheckState
        For Each dr As DataRow In dt2.Rows
            coState = CheckState.Checked
            For x As Integer = 0 To lstClassTypes.Items.Count - 1
                ' Items are DataRowViews, and item(0) is the first column of the ClassTypeList
                ' result, compared by value with sctClassTypeID. The first match is checked and
                ' the search stops.
                If lstClassTypes.Items.Item(x).item(0) = dr.Item("sctClassTypeID") Then
                    lstClassTypes.SetItemCheckState(x, coState)
                    Exit For
                End If
            Next
        Next

        'Pre-select all the classes by default as Default setting for new Sets
        If intThisSalesHeaderID <= 0 Then
            coState = CheckState.Checked
            ' Looks for the class type whose ID is 0 and checks only that one; every other entry
            ' stays unchecked for a new sale.
            For x As Integer = 0 To lstClassTypes.Items.Count - 1
                If lstClassTypes.Items.Item(x).item(0) = 0 Then
                    lstClassTypes.SetItemCheckState(x, coState)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reloads the header fields, rebuilds grdSales from scratch for the current header and
    ''' recomputes totals. If the header cannot be loaded (slhID &lt;= 0), it returns at once and
    ''' the grid keeps its previous contents.
    ''' </summary>
    Private Sub LoadSaleLines()
        Dim salSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
        If salSH.slhID <= 0 Then
            Exit Sub
        End If

        dtpSaleDate.Value = salSH.SaleDate
        Me.Tag = salSH.slhID.ToString
        txtSaleID.Text = salSH.InvoiceID.ToString
        txtSaleDesc.Text = salSH.Description
        txtSaleNotes.Text = salSH.Notes
        ' Setting Checked raises chkActive_CheckedChanged when the value changes; once loading has
        ' finished, that handler saves the header again.
        chkActive.Checked = salSH.Active


        ' Columns are removed and rebuilt on every call, so repeated reloads do not pile up
        ' duplicate columns.
        grdSales.DataSource = Nothing
        grdSales.Columns.Clear()
        grdSales.AutoGenerateColumns = False

        Dim ag As New ElrotraGeneral
        Dim cn As SqlConnection = ag.ConnectToDatabase
        ' Only active lines (sllStatus = 1) are listed, newest line number first. PriceTotal is
        ' computed in the query as base plus tax.
        Dim strSQL As String = "Select sllID, sllLineNumber, sllStartDate, itmName , sllPriceBase, sllPriceTax, sllPriceBase + sllPriceTax As PriceTotal From tblSalesLines(NoLock) Inner Join tblItemMaster (NoLock) On sllItemID = itmID Where sllSalesHeaderID = " & intThisSalesHeaderID.ToString & " And sllStatus = 1 Order By sllLineNumber Desc "

        ' The column order fixes the indexes used in grdSales_CellMouseDoubleClick: 0 sllID, 1
        ' line number, 2 start date, 3 item name, 4 base, 5 tax, 6 total. Other handlers read
        ' sllID, sllStartDate, sllPriceBase and sllPriceTax by name, so a rename must be matched
        ' there.
        Dim intColIndex As Integer = 0

        intColIndex = grdSales.Columns.Add("sllID", "sllID")
        grdSales.Columns(intColIndex).DataPropertyName = "sllID"
        ' Hidden, but the delete, date and price edits read the line ID from this cell.
        grdSales.Columns(intColIndex).Visible = False

        intColIndex = grdSales.Columns.Add("sllLineNumber", "Line #")
        grdSales.Columns(intColIndex).DataPropertyName = "sllLineNumber"
        grdSales.Columns(intColIndex).Width = 50

        intColIndex = grdSales.Columns.Add("sllStartDate", "Start Date")
        grdSales.Columns(intColIndex).DataPropertyName = "sllStartDate"
        grdSales.Columns(intColIndex).DefaultCellStyle.Format = "d"
        grdSales.Columns(intColIndex).Width = 80

        intColIndex = grdSales.Columns.Add("itmName", "Sales Item Name")
        grdSales.Columns(intColIndex).DataPropertyName = "itmName"
        grdSales.Columns(intColIndex).Width = 218

        intColIndex = grdSales.Columns.Add("sllPriceBase", "Base Price")
        grdSales.Columns(intColIndex).DataPropertyName = "sllPriceBase"
        ' Money columns take their widths from the matching total boxes, so they line up with
        ' txtPrice, txtTax and txtTotal.
        grdSales.Columns(intColIndex).Width = txtPrice.Width
        grdSales.Columns(intColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSales.Columns(intColIndex).DefaultCellStyle.Format = "$0.00"

        intColIndex = grdSales.Columns.Add("sllPriceTax", "Tax Price")
        grdSales.Columns(intColIndex).DataPropertyName = "sllPriceTax"
        grdSales.Columns(intColIndex).Width = txtTax.Width
        grdSales.Columns(intColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSales.Columns(intColIndex).DefaultCellStyle.Format = "$0.00"

        intColIndex = grdSales.Columns.Add("PriceTotal", "Total Price")
        grdSales.Columns(intColIndex).DataPropertyName = "PriceTotal"
        grdSales.Columns(intColIndex).Width = txtTotal.Width
        grdSales.Columns(intColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdSales.Columns(intColIndex).DefaultCellStyle.Format = "$0.00"

        ' Because the columns already exist and AutoGenerateColumns is off, only these seven
        ' columns appear, each fed through its DataPropertyName.
        grdSales.DataSource = ag.GetData(strSQL).Tables(0)
        cn.Dispose()
        ' Clearing the current cell leaves no current row, so the edit and delete actions show
        ' their select-a-record message until the user picks a line.
        grdSales.CurrentCell = Nothing

        ' Totals are recomputed here, so every caller that reloads lines also refreshes the price
        ' boxes.
        CalcSaleTotals()

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds up base and tax over every grdSales row and the amounts over every grdPayments row,
    ''' shows them formatted, and colours the balance. Example: one line of $100 base and $10 tax
    ''' with $50 paid gives Price $100.00, Tax $10.00, Total $110.00, Paid $50.00 and a red Balance
    ''' of $60.00.
    ''' </summary>
    Private Sub CalcSaleTotals()
        Dim coSalePrice As Double = 0, coSaleTax As Double = 0

        ' If adding a cell value throws, the loop ends and the sums reached so far are shown.
        Try
            Dim x As Integer = 0
            For x = 0 To grdSales.Rows.Count - 1
                coSalePrice = coSalePrice + grdSales.Rows(x).Cells("sllPriceBase").Value
                coSaleTax = coSaleTax + grdSales.Rows(x).Cells("sllPriceTax").Value
            Next
        Catch
        End Try

        ' The format adds thousands separators; for example, 1234.5 shows as $1,234.50.
        txtPrice.Text = Format(coSalePrice, "$#,##0.00")
        txtTax.Text = Format(coSaleTax, "$#,##0.00")
        txtTotal.Text = Format(coSalePrice + coSaleTax, "$#,##0.00")

        Dim dblTotalPaid As Double = 0
        Try
            Dim x As Integer = 0
            ' Reads the pmtAmount column by name, so LoadPayments must have created that column.
            For x = 0 To grdPayments.Rows.Count - 1
                dblTotalPaid = dblTotalPaid + grdPayments.Rows(x).Cells("pmtAmount").Value
            Next
        Catch
        End Try

        lblPaid.Text = Format(dblTotalPaid, "$#,##0.00")
        Try
            ' The paid amount is read back from the label's formatted text rather than from
            ' dblTotalPaid. If that conversion throws, the balance shows $0.00 and keeps its
            ' previous colour.
            Dim dblBalance As Double = (coSalePrice + coSaleTax) - lblPaid.Text
            lblBalance.Text = Format(dblBalance, "$#,##0.00")
            ' A zero or overpaid balance shows black; only money still owing shows red. Example: a
            ' $110 total with $110 paid gives $0.00 in black.
            If dblBalance <= 0 Then
                lblBalance.ForeColor = Color.Black
            Else
                lblBalance.ForeColor = Color.Red
            End If
        Catch ex As Exception
            lblBalance.Text = "$0.00"
        End Try

    End Sub

    ''' <summary>
    ''' Reads the sale's arrangement ID and, when it is positive, asks the Gecko arrangement master
    ''' whether the arrangement is still active. Active sets the label green with the ID in its Tag;
    ''' inactive sets it red with an empty Tag. Without a positive ID the label is left as it was.
    ''' </summary>
    Private Sub CheckArng()
        Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
        If soldadexSH.GeckoArrangementID <= 0 Then
        Else
            ' The arrangement is looked up under the Gecko business ID, not the Elrotra one.
            Dim arrMaster As New Gecko.GGtblArrangementMaster(pintGeckoBusinessID, soldadexSH.GeckoArrangementID)
            If arrMaster.Status Then        'Arrangement is still active
                lblArrangementActive.Tag = soldadexSH.GeckoArrangementID.ToString
                lblArrangementActive.BackColor = colArngActive
            Else
                lblArrangementActive.Tag = ""
                lblArrangementActive.BackColor = colArngError
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the line picker and, on OK, saves one sale line per selected item, creating the sale
    ''' header first when none exists. Unless header creation fails, it then reloads lines, payments
    ''' and totals, forces the sale active, and offers to create an arrangement if any added item
    ''' needs one.
    ''' </summary>
    Private Sub btnItemsAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnItemsAdd.Click
        ' Becomes true when any item processed in the loop has a positive GeckoArngTypeID.
        Dim blnGReq As Boolean = False
        Dim intLineNumber As Integer = 1

        Dim frm As New frmSalesLineAdd
        With frm
            .Top = Me.Top
            .Left = Me.Left
            .Icon = Me.Icon

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim intPackageID As Integer = 0
                Dim strPackageName As String = ""
                Try
                    ' With a package chosen, its ItemData is the package ID and the lstItems
                    ' entries are package items. Any failure reading the selection, such as no
                    ' package being chosen, sets -1, so the entries are treated as plain items.
                    intPackageID = CInt(CType(.lstPackage.SelectedItem, ListItem).ItemData)
                    strPackageName = CType(.lstPackage.SelectedItem, ListItem).ItemDisplay.ToString.Trim
                Catch ex As Exception
                    intPackageID = -1
                End Try


                For x As Integer = 0 To .lstItems.Items.Count - 1
                    If .lstItems.GetSelected(x) Then
                        ' Only the first pass can create a header: once CreateSalesHeader
                        ' succeeds, intThisSalesHeaderID is positive and every later selected item
                        ' takes this branch.
                        If intThisSalesHeaderID > 0 Then
                            'If there is an open sales header already - then add this item(package) into it
                            Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
                            ' Line numbers continue one past the value soldadexSH(False) returns.
                            intLineNumber = soldadexSH(False) + 1

                        ElseIf intPackageID > 0 Then
                            ' A new header is described by the package name or, without a package,
                            ' by the display text of the list's SelectedItem. A negative result
                            ' means the save failed and its errors were shown, so nothing more is
                            ' saved or reloaded.
                            If CreateSalesHeader(strPackageName) < 0 Then
                                Exit Sub
                            End If

                        Else
                            If CreateSalesHeader(CStr(CType(.lstItems.SelectedItem, ListItem).ItemDisplay)) < 0 Then
                                Exit Sub
                            End If

                        End If

                        'Add this item(package) into the Sales Header
                        Dim soldadexSL As New SoldadexSalesLines
                        ' Uses the field as CreateSalesHeader left it, so the line goes under the
                        ' header just created or under the existing one.
                        soldadexSL.SalesHeaderID = intThisSalesHeaderID

                        ' Item ID and prices are copied from the package item or the item master
                        ' at this moment; later price changes go through AlterLinePrice.
                        If intPackageID > 0 Then
                            Dim soldadexPI As New SoldadexPackageItems(CInt(CType(.lstItems.Items(x), ListItem).ItemData))
                            soldadexSL.ItemID = soldadexPI.ItemID
                            soldadexSL.PriceBase = soldadexPI.PriceBase
                            soldadexSL.PriceTax = soldadexPI.PriceTax
                            If soldadexPI.GeckoArngTypeID > 0 Then blnGReq = True
                        Else
                            Dim soldadexIM As New SoldadexItemMaster(CInt(CType(.lstItems.Items(x), ListItem).ItemData))
                            soldadexSL.ItemID = soldadexIM.ItemID
                            soldadexSL.PriceBase = soldadexIM.PriceBase
                            soldadexSL.PriceTax = soldadexIM.PriceTax
                            If soldadexIM.GeckoArngTypeID > 0 Then blnGReq = True
                        End If

                        ' For a header created in this pass, the first line is numbered 1. For an
                        ' existing header, the number was recomputed before each line.
                        soldadexSL.LineNumber = intLineNumber
                        soldadexSL.CreateID = pusrCurrent.UserID
                        soldadexSL.CreateTS = Now()
                        soldadexSL.StartDate = Now()
                        soldadexSL.Status = True
                        ' On the first failed save, the remaining selected items are skipped.
                        If soldadexSL.Save Then
                        Else
                            MessageBox.Show(soldadexSL.ErrorsAll, "Error Saving Sales Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit For
                        End If

                        intLineNumber = intLineNumber + 1
                    End If
                    Application.DoEvents()
                Next x
            End If
        End With

        ' Reached whether or not the dialog returned OK, so the form is refreshed after any add
        ' attempt that got past header creation.
        LoadSaleLines()
        Application.DoEvents()

        LoadPayments()
        Application.DoEvents()

        CalcSaleTotals()
        Application.DoEvents()

        ' If the sale was inactive and a header exists, this change saves Active = True through
        ' chkActive_CheckedChanged.
        chkActive.Checked = True

        If blnGReq Then
            Dim strPlural As String
            ' The dialog has closed, but its list still holds the selection, which picks the
            ' singular or plural wording.
            If frm.lstItems.SelectedItems.Count <= 1 Then
                strPlural = "The Sales Item that you entered requires an Arrangement to be made in the Pritaza Gecko System." & Environment.NewLine & Environment.NewLine
            Else
                strPlural = "At least one of the Sales Item that you entered requires an Arrangement to be made in the Pritaza Gecko System." & Environment.NewLine & Environment.NewLine
            End If
            If MessageBox.Show(strPlural & "Do you wish to create that Arrangement Now?", "Arrangement Required", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                Dim coAmount As Double = 0, strEMail As String = "", strName As String = ""
                Application.DoEvents()

                Dim ads As New ElrotraStoredProcedures
                Dim dt As DataTable
                ' The first row of GetSalesSummaryForArrangement supplies the amount, first name
                ' and email. Null columns, an empty result or a failed call leave 0 and empty
                ' strings.
                If ads.ExecuteStoredProc("exec GetSalesSummaryForArrangement " & intThisSalesHeaderID.ToString, dt) Then
                    If Not IsNothing(dt) Then
                        If dt.Rows.Count > 0 Then
                            Dim dr As DataRow
                            dr = dt.Rows(0)
                            If Not IsDBNull(dr.Item("PriceTotal")) Then coAmount = CDbl(dr.Item("PriceTotal"))
                            If Not IsDBNull(dr.Item("FirstName")) Then strName = CStr(dr.Item("FirstName"))
                            If Not IsDBNull(dr.Item("Email")) Then strEMail = CStr(dr.Item("Email"))
                        End If
                    End If
                End If

                ' An arrangement created from here is always a recurring direct debit, monthly,
                ' starting on the sale date.
                Dim frmArrangement As New Gecko.frmArrangementDetails(pintGeckoBusinessID, intThisAccountID, coAmount, GeckoGeneral.ArrangementType.DD_Recurring, GeckoGeneral.PaymentFrequency.Monthly, Me.dtpSaleDate.Value, strName, strEMail)
                frmArrangement.Top = Me.Top
                frmArrangement.Left = Me.Left
                frmArrangement.Icon = Me.Icon

                If frmArrangement.ShowDialog(Me) = Windows.Forms.DialogResult.OK Or frmArrangement.ArrangementID <> 0 Then
                    ' The dialog's Save closes it without OK, so a saved or failed ArrangementID
                    ' counts too; only a positive one links the arrangement to the sale.
                    If frmArrangement.ArrangementID > 0 Then
                        ' A fresh header object is loaded, so only the arrangement ID changes when
                        ' it is saved.
                        Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
                        soldadexSH.GeckoArrangementID = frmArrangement.ArrangementID
                        If soldadexSH.Save Then
                            lblArrangementActive.BackColor = colArngActive
                            lblArrangementActive.Tag = soldadexSH.GeckoArrangementID.ToString
                        End If
                    Else
                        lblArrangementActive.BackColor = colArngError
                    End If

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Saves a new header for the current account from the form's date, notes and sale ID box, with
    ''' the given text as description. It stores the outcome in intThisSalesHeaderID, either the new
    ''' slhID or -1 with the errors shown, and returns that same field.
    ''' </summary>
    Private Function CreateSalesHeader(ByVal SalesHeaderText As String) As Integer
        Dim soldadexSH As New SoldadexSalesHeader()
        With soldadexSH
            .AccountID = intThisAccountID
            .SaleDate = dtpSaleDate.Value
            .Description = SalesHeaderText
            .Notes = txtSaleNotes.Text
            .Status = True
            .CreateID = pusrCurrent.UserID
            .CreateTS = Now()
            .BusinessID = pintElrotraBusinessID

            ' A non-numeric sale ID box, including the empty one set by InitialiseForm, stores
            ' InvoiceID 0.
            If IsNumeric(txtSaleID.Text) Then
                .InvoiceID = CInt(txtSaleID.Text)
            Else
                .InvoiceID = 0
            End If
        End With

        If soldadexSH.Save Then
            intThisSalesHeaderID = soldadexSH.slhID
        Else
            MessageBox.Show(soldadexSH.ErrorsAll, "Error During Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            intThisSalesHeaderID = -1
        End If

        Return intThisSalesHeaderID
    End Function

    ''' <summary>
    ''' Soft-deletes the selected line by keeping the row but setting Status false with the current
    ''' user and time. LoadSaleLines then drops the line because it lists only sllStatus = 1.
    ''' </summary>
    Private Sub btnItemDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnItemDelete.Click
        Dim intSalesLineID As Integer = 0
        Try
            ' With no current row, for example after a reload has cleared it, this throws and
            ' becomes -1, which shows the select prompt.
            intSalesLineID = grdSales.CurrentRow.Cells("sllID").Value
        Catch ex As Exception
            intSalesLineID = -1
        End Try

        If intSalesLineID <= 0 Then
            MessageBox.Show("Please select a Sales Record from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf MessageBox.Show("Are you sure you wish to remove this line from the Sale?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim soldadexSL As New SoldadexSalesLines(intSalesLineID)
            soldadexSL.Status = False
            soldadexSL.InactiveID = pusrCurrent.UserID
            soldadexSL.InactiveTS = Now()

            If soldadexSL.Save Then
                LoadSaleLines()
                CalcSaleTotals()
            Else
                MessageBox.Show(soldadexSL.ErrorsAll, "Errors Uuring Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The balance is passed by converting the label's formatted text, so CalcSaleTotals must have
    ''' run first. Payments and totals are reloaded whatever the dialog returns.
    ''' </summary>
    Private Sub btnPaymentNew_Click(sender As System.Object, e As System.EventArgs) Handles btnPaymentNew.Click
        Dim frm As New frmPaymentMaster(intThisSalesHeaderID, CDbl(lblBalance.Text))
        frm.Location = Me.Location
        frm.ShowDialog()

        LoadPayments()
        CalcSaleTotals()
    End Sub

    ''' <summary>
    ''' Opens the selected payment for editing; with no current row, the exception path shows a
    ''' prompt and stops.
    ''' </summary>
    Private Sub btnPayEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnPayEdit.Click
        Dim intPaymentID As Integer = 0
        Try
            intPaymentID = grdPayments.CurrentRow.Cells("pmtID").Value
        Catch ex As Exception
            MessageBox.Show("Please Select A Payment From The List", "Nothing Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Dim frm As New frmPaymentMaster(intThisSalesHeaderID, intPaymentID, 0)
        frm.Location = Me.Location
        frm.ShowDialog()

        LoadPayments()
        CalcSaleTotals()
    End Sub

    ''' <summary>
    ''' Deactivates rather than removes the payment: Status false, plus the user and time that did
    ''' it.
    ''' </summary>
    Private Sub btnPayDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnPayDelete.Click
        Dim intPaymentID As Integer = 0
        Try
            intPaymentID = grdPayments.CurrentRow.Cells("pmtID").Value
        Catch ex As Exception
            MessageBox.Show("Please Select A Payment From The List", "Nothing Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you wish to Delete This Payment", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            Dim payM As New SoldadexPaymentMaster(intPaymentID)
            With payM
                .Status = False
                .InactiveID = pusrCurrent.UserID
                .InactiveTS = Now()
            End With
            If payM.Save Then
                LoadPayments()
                CalcSaleTotals()
            Else
                MessageBox.Show(payM.ErrorsAll, "Error Removing Payment", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds grdPayments from the PaymentsBySalesHeader procedure for this business and sale,
    ''' then shows the row count. The hidden pmtID column is used by edit and delete, and
    ''' CalcSaleTotals sums the pmtAmount column.
    ''' </summary>
    Private Sub LoadPayments()
        Dim ag As New ElrotraGeneral

        grdPayments.DataSource = Nothing
        grdPayments.Columns.Clear()
        grdPayments.AutoGenerateColumns = False

        Dim strSQL As String = "EXEC PaymentsBySalesHeader " & pintElrotraBusinessID.ToString & ", " & intThisSalesHeaderID.ToString & ";"
        Dim intColIndex As Integer = 0

        intColIndex = grdPayments.Columns.Add("pmtID", "pmtID")
        grdPayments.Columns(intColIndex).DataPropertyName = "pmtID"
        grdPayments.Columns(intColIndex).Visible = False

        intColIndex = grdPayments.Columns.Add("pmbName", "Accounting Batch")
        grdPayments.Columns(intColIndex).DataPropertyName = "pmbName"
        grdPayments.Columns(intColIndex).Width = 110

        intColIndex = grdPayments.Columns.Add("pmtDate", "Payment Date")
        grdPayments.Columns(intColIndex).DataPropertyName = "pmtDate"
        grdPayments.Columns(intColIndex).DefaultCellStyle.Format = "d"
        grdPayments.Columns(intColIndex).Width = 85

        intColIndex = grdPayments.Columns.Add("gluValue", "Method")
        grdPayments.Columns(intColIndex).DataPropertyName = "gluValue"
        grdPayments.Columns(intColIndex).Width = 90

        intColIndex = grdPayments.Columns.Add("pmtAmount", "Amount Paid")
        grdPayments.Columns(intColIndex).DataPropertyName = "pmtAmount"
        grdPayments.Columns(intColIndex).Width = 80
        grdPayments.Columns(intColIndex).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdPayments.Columns(intColIndex).DefaultCellStyle.Format = "$0.00"

        grdPayments.DataSource = ag.GetData(strSQL).Tables(0)
        ' Clearing the current cell means edit and delete need the user to pick a payment
        ' explicitly.
        grdPayments.CurrentCell = Nothing

        Application.DoEvents()

        lblPmtCount.Text = CStr(grdPayments.RowCount)

    End Sub

    ''' <summary>
    ''' Saves date, description and notes whenever one of those controls loses focus, but only for
    ''' an existing header. For a new sale, CreateSalesHeader later takes the date and notes but
    ''' uses the item or package name as the description.
    ''' </summary>
    Private Sub UpdateSaleTextFields(sender As System.Object, e As System.EventArgs) Handles txtSaleNotes.Leave, dtpSaleDate.Leave, txtSaleDesc.Leave
        If intThisSalesHeaderID > 0 Then
            Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
            soldadexSH.SaleDate = dtpSaleDate.Value
            soldadexSH.Description = txtSaleDesc.Text
            soldadexSH.Notes = txtSaleNotes.Text
            If Not soldadexSH.Save() Then
                MessageBox.Show(soldadexSH.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the edit by the current cell's column index, which depends on the column order built
    ''' in LoadSaleLines. Column 2 is the start date and 4 to 6 are the price columns; any other
    ''' column does nothing.
    ''' </summary>
    Private Sub grdSales_CellMouseDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdSales.CellMouseDoubleClick
        If grdSales.CurrentCell Is Nothing Then Exit Sub
        Select Case grdSales.CurrentCell.ColumnIndex
            Case 2
                'Start Date
                AlterStartDate()
            Case 4, 5, 6
                'Sales Price 
                AlterLinePrice()
        End Select
    End Sub
    ''' <summary>
    ''' Lets the user pick a new start date for the selected line, saves it and reloads the lines.
    ''' The dialog opens on the line's current date, or on today at midnight if that cell cannot be
    ''' read.
    ''' </summary>
    Private Sub AlterStartDate()
        ' Formatting Now as a short date and assigning it back to a Date drops the time part.
        Dim intSalesLineID As Integer = 0 : Dim dtValue As Date = Format(Now(), "Short Date")
        Try
            intSalesLineID = CInt(grdSales.CurrentRow.Cells("sllID").Value)
            dtValue = grdSales.CurrentRow.Cells("sllStartDate").Value
        Catch ex As Exception
            intSalesLineID = -1
        End Try

        If intSalesLineID <= 0 Then
            MessageBox.Show("Please select a Sales Record from the list.", "No Record Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frm As New frmDateSelect(dtValue)
            frm.Location = Me.Location

            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim soldadexSL As New SoldadexSalesLines(intSalesLineID)
                soldadexSL.StartDate = frm.DateSelected
                soldadexSL.InactiveID = pusrCurrent.UserID
                soldadexSL.InactiveTS = Now()

                If soldadexSL.Save Then
                    LoadSaleLines()
                Else
                    MessageBox.Show(soldadexSL.ErrorsAll, "Errors During Update", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub btnAlterStartDate_Click(sender As System.Object, e As System.EventArgs) Handles btnAlterStartDate.Click
        AlterStartDate()
    End Sub

    ''' <summary>
    ''' Opens the price calculator on the selected line's current base and tax. On OK it saves the
    ''' new base and tax rounded to two decimals, and LoadSaleLines then refreshes the grid and
    ''' totals.
    ''' </summary>
    Private Sub AlterLinePrice()
        ' Prices are held as Single here before they are assigned to the calculator's up-down
        ' controls.
        Dim intSalesLineID As Integer, crPrice As Single = 0, crTax As Single = 0
        intSalesLineID = 0
        Try
            intSalesLineID = grdSales.CurrentRow.Cells("sllID").Value
            crPrice = grdSales.CurrentRow.Cells("sllPriceBase").Value
            crTax = grdSales.CurrentRow.Cells("sllPriceTax").Value
        Catch
            ' Any failure reading the row leaves the ID at 0, and then nothing happens and no
            ' prompt is shown.
            intSalesLineID = 0
        End Try

        If intSalesLineID > 0 Then
            Dim frm As New frmPriceCalculator
            frm.Location = Me.Location

            ' NumericUpDown.Value throws if a price lies outside the control's Minimum and
            ' Maximum, so those ranges must cover existing prices.
            frm.nudCurPrice.Value = crPrice
            frm.nudCurTax.Value = crTax
            frm.nudCurTotal.Value = crPrice + crTax
            frm.nudNewPrice.Value = crPrice
            frm.nudNewTax.Value = crTax

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim soldadexSL As New SoldadexSalesLines(intSalesLineID)
                With soldadexSL
                    ' Formatting with "0.00" rounds to two decimals, for example 12.3456 becomes
                    ' "12.35", and the string is converted on assignment.
                    .PriceBase = Format(frm.nudNewPrice.Value, "0.00")
                    .PriceTax = Format(frm.nudNewTax.Value, "0.00")
                End With

                If soldadexSL.Save Then
                    LoadSaleLines()
                Else
                    MessageBox.Show("Error Saving the Item." & Environment.NewLine & soldadexSL.ErrorsAll, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub btnAlterSalePrice_Click(sender As System.Object, e As System.EventArgs) Handles btnAlterSalePrice.Click
        AlterLinePrice()
    End Sub

    ''' <summary>
    ''' Runs spAccountSaleGenerate for the current user and sale on its own connection, then reloads
    ''' the lines. It also proceeds when the header ID is 0; only a negative ID stops it.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerate.Click

        If intThisSalesHeaderID < 0 Then Exit Sub
        Dim ag As New ElrotraGeneral
        Dim cn As SqlConnection = ag.ConnectToDatabase
        Dim strSQL As String = "Exec spAccountSaleGenerate " & pusrCurrent.UserID.ToString & ", " & intThisSalesHeaderID.ToString & " "
        Dim cmdSaleG As New SqlCommand(strSQL, cn)

        cmdSaleG.ExecuteNonQuery()

        LoadSaleLines()


        cmdSaleG.Dispose()
        cn.Dispose()
        ag.Dispose()


    End Sub

    ''' <summary>
    ''' Prints the invoice through clsRpt011_Invoice for this account and sale, with the wait cursor
    ''' shown meanwhile.
    ''' </summary>
    Private Sub btnInvoice_Click(sender As System.Object, e As System.EventArgs) Handles btnInvoice.Click
        Me.Cursor = Cursors.WaitCursor

        Dim rpt As New clsRpt011_Invoice(intThisAccountID, intThisSalesHeaderID)
        rpt.PrintInvoice()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes the header XML into the TEMP folder, loads it into a DataSet and passes it to the
    ''' crp010_Invoice Crystal report for display in portrait. If Rpt005CreateXML_Main does not
    ''' return a positive value, the no-records message is shown instead.
    ''' </summary>
    Private Sub InvoiceByXML010()
        Dim ag As New ElrotraGeneral
        Dim strXMLFile As String = Environment.GetEnvironmentVariable("TEMP") & "\ccrpt010a_slh.xml"

        If Rpt005CreateXML_Main(strXMLFile) > 0 Then

            Dim oRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
            oRpt = New crp010_Invoice


            Dim ds As New DataSet
            ' ReadXml turns the SlH element under the DataSet root into a table whose columns are
            ' its child elements, and that table becomes the report's data.
            ds.ReadXml(strXMLFile)
            oRpt.SetDataSource(ds)

            Try

            Catch ex As Exception
            End Try


            ag.DisplayReport(oRpt, CrystalDecisions.Shared.PaperOrientation.Portrait, Nothing)
            ag.Dispose()
        Else
            MessageBox.Show("No records were found with these parameters.", "No Records Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ag = Nothing
    End Sub
    Private Sub InvoiceByXML005()

    End Sub
    ''' <summary>
    ''' Writes a VBScript that drives an office suite through its UNO ServiceManager COM object,
    ''' then launches it. The script builds a new text document with the business name and title,
    ''' the sale details, and a table of lines and totals. Because the script text is built by
    ''' concatenation, each text value goes through Replace to double its embedded quotes, as
    ''' VBScript string literals require.
    ''' </summary>
    Private Sub InvoiceByScript()
        Dim ag As New ElrotraGeneral
        Dim sw As New IO.StreamWriter("C:\Users\Melmevio\Documents\_zTrash\invoicetest.vbs")
        sw.WriteLine("")
        sw.WriteLine("On Error Resume Next")
        sw.WriteLine("If Err Then")
        sw.WriteLine("    MsgBox(""An error occurred"")")
        sw.WriteLine("End If")

        sw.WriteLine("")
        sw.WriteLine("Sub insertIntoCell( strCellName, strText, objTable)")
        sw.WriteLine("    Set objCellText = objTable.getCellByName(strCellName)")
        sw.WriteLine("    Set objCellCursor = objCellText.createTextCursor")
        sw.WriteLine("    objCellText.insertString objCellCursor, strText, False")
        sw.WriteLine("End Sub")

        sw.WriteLine("")
        sw.WriteLine("Function createStruct(strTypeName)")
        sw.WriteLine("    Set classSize = objCoreReflection.forName(strTypeName)")
        sw.WriteLine("    Dim aStruct")
        sw.WriteLine("    classSize.createObject aStruct")
        sw.WriteLine("    Set createStruct = aStruct")
        sw.WriteLine("End Function")

        sw.WriteLine("")
        sw.WriteLine("Set objServiceManager = WScript.CreateObject(""com.sun.star.ServiceManager"")")
        sw.WriteLine("Set objCoreReflection = objServiceManager.createInstance(""com.sun.star.reflection.CoreReflection"")")
        sw.WriteLine("Set objDesktop = objServiceManager.createInstance(""com.sun.star.frame.Desktop"")")
        sw.WriteLine("Dim args()")
        sw.WriteLine("Set objDocument = objDesktop.loadComponentFromURL(""private:factory/swriter"", ""_blank"", 0, args)")
        sw.WriteLine("Set objText = objDocument.getText")
        sw.WriteLine("Set objCursor = objText.createTextCursor")
        sw.WriteLine("objCursor.setPropertyValue ""CharWeight"", 150 ")
        sw.WriteLine("objCursor.setPropertyValue ""CharFontName"", ""Calibri"" ")

        sw.WriteLine("")
        sw.WriteLine("objCursor.gotoStart(False)")
        sw.WriteLine("objCursor.gotoNextParagraph(False)")
        sw.WriteLine("objCursor.gotoNextWord(False)")
        sw.WriteLine("objCursor.gotoEndOfWord(True)")
        sw.WriteLine("objCursor.charWeight = com.sun.star.awt.FontWeight.BOLD")

        Dim arrBus() As String
        MsgBox("to do - Get business name from business table now")
        Try
            ' If the business-name lookup throws, a two-entry fallback array is used; only element
            ' 0 is written.
            arrBus = ag.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessName", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
        Catch ex As Exception
            ReDim arrBus(1)
            arrBus(0) = "TAX INVOICE"
            arrBus(1) = "ELROTRA"
        End Try

        sw.WriteLine("")
        ' Example: a name containing He said "Hi" becomes He said ""Hi"" inside the VBScript
        ' string literal.
        sw.WriteLine("objText.insertString objCursor, """ & Replace(arrBus(0), """", """""") & """ & vbLf , False")
        sw.WriteLine("objText.insertString objCursor, ""TAX INVOICE"" & vbLf, False")
        sw.WriteLine("objText.insertString objCursor, vbLf, False ")

        Dim soldadexSH As SoldadexSalesHeader
        Dim soldadexAM As SoldadexAccountMaster
        Dim dr As DataRow

        sw.WriteLine()
        soldadexSH = New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
        soldadexAM = New SoldadexAccountMaster(pintElrotraBusinessID, intThisAccountID)

        sw.WriteLine("objText.insertString objCursor, ""Invoice Number: " & intThisSalesHeaderID.ToString & """ & vbLf , False")
        sw.WriteLine("objText.insertString objCursor, ""Membership ID: " & soldadexSH.AccountID.ToString & """ & vbLf , False")
        sw.WriteLine("objText.insertString objCursor, ""Member Name: " & Replace(soldadexAM.AccountName, """", """""") & """ & vbLf , False")
        sw.WriteLine("objText.insertString objCursor, ""Sale Date: " & Format(soldadexSH.SaleDate, "Short Date") & """ & vbLf , False")
        sw.WriteLine("objText.insertString objCursor, ""Sale Description: " & Replace(soldadexSH.Description, """", """""") & """ & vbLf , False")
        sw.WriteLine("objText.insertString objCursor, ""                  " & Replace(soldadexSH.Notes, """", """""") & """ & vbLf , False")

        Dim dt As DataTable = Nothing
        Dim dtPayments As DataTable = Nothing
        Dim intRow As Integer

        Rpt005CreateLines(dt)
        ' The table has one row per line plus 4: one heading row and three total rows. Example: 3
        ' sale lines give a 7-row, 5-column table, with the lines in rows 2 to 4 and the totals in
        ' rows 5 to 7.
        intRow = dt.Rows.Count + 4

        sw.WriteLine("")
        sw.WriteLine("Set objTable = objDocument.createInstance(""com.sun.star.text.TextTable"")")
        sw.WriteLine("objTable.initialize " & intRow.ToString & ", 5")
        sw.WriteLine("objText.insertTextContent objCursor, objTable, False ")

        sw.WriteLine("Set objRows = objTable.getRows")
        sw.WriteLine("Set objRow = objRows.getByIndex(0)")

        sw.WriteLine("")
        sw.WriteLine("objRow.setPropertyValue ""BackTransparent"", False ")
        sw.WriteLine("objRow.setPropertyValue ""BackColor"", 6710932 ")

        sw.WriteLine("")
        sw.WriteLine("insertIntoCell ""A1"", ""Date"", objTable ")
        sw.WriteLine("insertIntoCell ""B1"", ""Item Description"", objTable ")
        sw.WriteLine("insertIntoCell ""C1"", ""Base Price"", objTable ")
        sw.WriteLine("insertIntoCell ""D1"", ""GST"", objTable ")
        sw.WriteLine("insertIntoCell ""E1"", ""Total Price"", objTable ")

        ' Reset to the heading row; each loop pass increments first, so the first line lands in
        ' row 2.
        intRow = 1
        Dim dblSaleTotal As Double = 0

        For Each dr In dt.Rows
            intRow = intRow + 1
            sw.WriteLine("")
            sw.WriteLine("insertIntoCell ""A" & intRow.ToString & """, """ & dr.Item("sllStartDate") & """ , objtable ")
            sw.WriteLine("insertIntoCell ""B" & intRow.ToString & """, """ & Replace(dr.Item("itmName").ToString, """", """""") & """ , objtable ")
            sw.WriteLine("insertIntoCell ""C" & intRow.ToString & """, """ & dr.Item("sllPriceBase") & """ , objtable ")
            sw.WriteLine("insertIntoCell ""D" & intRow.ToString & """, """ & dr.Item("sllPriceTax") & """ , objtable ")
            sw.WriteLine("insertIntoCell ""E" & intRow.ToString & """, """ & dr.Item("SalePrice") & """ , objtable ")
            ' The sale total is built from SalePrice, which the query computes with null prices
            ' taken as 0.
            dblSaleTotal = dblSaleTotal + dr.Item("SalePrice")
        Next

        Dim coBalance As Double, coPayTotal As Double
        Rpt005Payments(dtPayments)
        ' The payments query is a single SUM, so the first row and column hold the total.
        coPayTotal = CDbl(dtPayments.Rows(0).Item(0))
        coBalance = dblSaleTotal - coPayTotal
        ' The three total rows follow straight after the last line row, in columns D and E.
        intRow = intRow + 1
        sw.WriteLine("insertIntoCell ""D" & intRow.ToString & """, ""Sale Total:"" , objtable ")
        sw.WriteLine("insertIntoCell ""E" & intRow.ToString & """, """ & dblSaleTotal.ToString & """ , objtable ")
        intRow = intRow + 1
        sw.WriteLine("insertIntoCell ""D" & intRow.ToString & """, ""Payments:"" , objtable ")
        sw.WriteLine("insertIntoCell ""E" & intRow.ToString & """, """ & coPayTotal.ToString & """ , objtable ")
        intRow = intRow + 1
        sw.WriteLine("insertIntoCell ""D" & intRow.ToString & """, ""Balance:"" , objtable ")
        sw.WriteLine("insertIntoCell ""E" & intRow.ToString & """, """ & coBalance.ToString & """ , objtable ")

        sw.Close()

        ' Process.Start with a .vbs path runs the script through the shell's file association.
        Process.Start("C:\Users\Melmevio\Documents\_zTrash\invoicetest.vbs")


    End Sub

    ''' <summary>
    ''' Writes a one-record XML file for the invoice header and returns 1 once it is written. The
    ''' record holds the business name and logo from the general lookup, the sale and account IDs,
    ''' the account name, the sale date, description and notes, and the displayed balance. Any
    ''' existing file is overwritten.
    ''' </summary>
    Private Function Rpt005CreateXML_Main(ByVal XMLFile As String) As Integer
        Dim intRows As Integer = 0
        Dim sw As New IO.StreamWriter(XMLFile, False)
        sw.WriteLine("<DataSet>")

        Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
        If IsNothing(soldadexSH) Then
            intRows = -1
        Else

            sw.WriteLine("  <SlH>")

            Dim soldadexAM As SoldadexAccountMaster
            Dim ag As New ElrotraGeneral
            ' GeneralLookupItemGet returns an array and element 0 is used. When that element is
            ' Nothing, a placeholder name is written, and empty text for a missing logo.
            Dim strBusiness() As String = ag.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessName", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
            sw.WriteLine("  <BusinessName>")
            If Not IsNothing(strBusiness(0)) Then
                sw.Write(ag.CharacterCheckForXML(strBusiness(0)))
            Else
                sw.Write("My Business Name")
            End If
            sw.WriteLine("  </BusinessName>")

            strBusiness = ag.GeneralLookupItemGet(pintElrotraBusinessID, "BusinessLogo", True, SortOrder.Ascending, ElrotraGeneral.GeneralLookupSort.ByValue)
            sw.WriteLine("  <BusinessLogo>")
            If Not IsNothing(strBusiness(0)) Then
                sw.Write(ag.CharacterCheckForXML(strBusiness(0)))
            Else
                sw.Write("")
            End If
            sw.WriteLine("  </BusinessLogo>")



            sw.Write("   <SlhID>")
            sw.Write(intThisSalesHeaderID.ToString)
            sw.WriteLine("</SlhID>")

            sw.Write("   <AccountID>")
            sw.Write(soldadexSH.AccountID.ToString)
            sw.WriteLine("</AccountID>")

            ' The account name comes from intThisAccountID, while the AccountID above comes from
            ' the loaded header.
            soldadexAM = New SoldadexAccountMaster(pintElrotraBusinessID, intThisAccountID)
            sw.Write("   <AccountName>")
            sw.Write(ag.CharacterCheckForXML(soldadexAM.AccountName))
            sw.WriteLine("</AccountName>")

            sw.Write("   <SaleDate>")
            sw.Write(Format(soldadexSH.SaleDate, "Short Date"))
            sw.WriteLine("</SaleDate>")

            sw.Write("   <Description>")
            sw.Write(ag.CharacterCheckForXML(soldadexSH.Description))
            sw.WriteLine("</Description>")

            sw.Write("   <Notes>")
            sw.Write(ag.CharacterCheckForXML(soldadexSH.Notes))
            sw.WriteLine("</Notes>")
            ag.Dispose() : ag = Nothing
            sw.Write("   <Balance>")
            ' The balance is the label text as shown, for example "$60.00", so it reflects the
            ' last CalcSaleTotals rather than a fresh database read.
            sw.Write(lblBalance.Text)
            sw.WriteLine("</Balance>")

            sw.WriteLine("  </SlH>")

            intRows = 1
            sw.WriteLine("</DataSet>")
            sw.Close()
        End If

        Return intRows

    End Function

    ''' <summary>
    ''' Streams the sale's active lines, in line-number order, into an XML file and returns the
    ''' number of rows written. Each row becomes one SalesLine element, with one child element per
    ''' column named after that column.
    ''' </summary>
    Private Function Rpt005CreateXML_Lines(ByVal XMLFile As String) As Integer
        Dim intRows As Integer = 0
        Dim sw As New IO.StreamWriter(XMLFile, False)
        sw.WriteLine("<SalesLines>")

        Dim ag As New ElrotraGeneral
        Dim cn As SqlConnection = ag.ConnectToDatabase

        Dim strSQL As String = "Select sllLineNumber, sllStartDate, sllPriceBase, sllPriceTax , IsNull(sllPriceBase,0) + IsNull(sllPriceTax,0) As SalePrice , itmName " & _
                               "From tblSalesLines (NoLock) " & _
                               "Inner Join tblItemMaster (NoLock) On sllItemID = itmID " & _
                               "Where sllSalesHeaderID = " & intThisSalesHeaderID.ToString & " " & _
                               "And sllStatus = 1  " & _
                               "Order By sllLineNumber "

        Dim cmd As New SqlCommand(strSQL, cn)

        cmd.CommandType = CommandType.Text
        Dim dr As SqlDataReader = cmd.ExecuteReader

        Do While dr.Read
            sw.WriteLine("  <SalesLine>")
            For x As Integer = 0 To dr.FieldCount - 1
                Dim strValue As String = ""
                ' Money columns become currency strings, for example 1234.5 becomes "$1,234.50",
                ' and null shows as "$0.00". Other null values become empty text.
                If dr.GetName(x) = "sllPriceBase" Or dr.GetName(x) = "sllPriceTax" Or dr.GetName(x) = "SalePrice" Then
                    If IsDBNull(dr(x)) Then
                        strValue = "$0.00"
                    Else
                        strValue = Format(dr(x), "$#,##0.00")
                    End If

                Else
                    If IsDBNull(dr(x)) Then
                        strValue = ""
                    Else
                        strValue = CStr(dr(x))
                    End If
                End If

                ' Every value, including the formatted prices, goes through CharacterCheckForXML
                ' before it is written between the tags.
                strValue = ag.CharacterCheckForXML(strValue)

                sw.WriteLine("    <" & dr.GetName(x) & ">" & strValue & "</" & dr.GetName(x) & ">")
            Next

            sw.WriteLine("  </SalesLine>")
            intRows = intRows + 1
            ' DoEvents inside the read loop keeps the window responsive while rows are written.
            Application.DoEvents()
        Loop

        dr.Close()
        cmd.Dispose()
        sw.WriteLine("</SalesLines>")
        sw.Close()

        cn.Dispose()
        ag.Dispose()

        Return intRows
    End Function

    ''' <summary>
    ''' Fills dt, passed by reference, using the same active-lines query as Rpt005CreateXML_Lines.
    ''' The return value stays 0, so callers read dt instead.
    ''' </summary>
    Private Function Rpt005CreateLines(ByRef dt As DataTable) As Integer
        Dim intRows As Integer = 0
        Dim ag As New ElrotraGeneral
        Dim strSQL As String = "Select sllLineNumber, sllStartDate, sllPriceBase, sllPriceTax , IsNull(sllPriceBase,0) + IsNull(sllPriceTax,0) As SalePrice , itmName " & _
                               "From tblSalesLines (NoLock) " & _
                               "Inner Join tblItemMaster (NoLock) On sllItemID = itmID " & _
                               "Where sllSalesHeaderID = " & intThisSalesHeaderID.ToString & " " & _
                               "And sllStatus = 1  " & _
                               "Order By sllLineNumber "

        dt = ag.GetDataTable(strSQL)
        ag.Dispose()
        Return intRows
    End Function
    ''' <summary>
    ''' Fills dt with a one-row, one-column table holding SUM(pmtAmount) over the sale's active
    ''' payments; SQL SUM gives NULL when there is no such payment. Returns 0.
    ''' </summary>
    Private Function Rpt005Payments(ByRef dt As DataTable) As Integer
        Dim intRows As Integer = 0
        Dim ag As New ElrotraGeneral
        Dim strSQL As String = "Select Sum(pmtAmount) As PaymentTotal " & _
                               "From tblPaymentMaster(NoLock) " & _
                               "Left Join tblGeneralLookup On gluCode = 'PaymentMethod' And gluIndex = pmtMethodID " & _
                               "Where pmtSalesHeaderID = " & intThisSalesHeaderID.ToString & " " & _
                               "And pmtStatus = 1 "
        dt = ag.GetDataTable(strSQL)
        ag.Dispose()
        Return intRows
    End Function
    ''' <summary>
    ''' Writes the sale's active payments, oldest first, to an XML file, one Payment element per
    ''' row, and returns the row count.
    ''' </summary>
    Private Function Rpt005CreateXML_Payments(ByVal XMLFile As String) As Integer
        Dim intRows As Integer = 0
        Dim sw As New IO.StreamWriter(XMLFile, False)
        sw.WriteLine("<Payments>")

        Dim ag As New ElrotraGeneral
        Dim cn As SqlConnection = ag.ConnectToDatabase

        Dim strSQL As String = "Select pmtID, pmtDate, gluValue, pmtAmount " & _
                               "From tblPaymentMaster(NoLock) " & _
                               "Left Join tblGeneralLookup On gluCode = 'PaymentMethod' And gluIndex = pmtMethodID " & _
                               "Where pmtSalesHeaderID = " & intThisSalesHeaderID.ToString & " " & _
                               "And pmtStatus = 1 " & _
                               "Order By pmtDate Asc "


        Dim cmd As New SqlCommand(strSQL, cn)

        cmd.CommandType = CommandType.Text
        Dim dr As SqlDataReader = cmd.ExecuteReader

        Do While dr.Read
            sw.WriteLine("  <Payment>")
            For x As Integer = 0 To dr.FieldCount - 1
                Dim strValue As String = ""
                ' Amounts become currency strings as in the lines file, with null as "$0.00";
                ' dates are written in short-date form.
                If dr.GetName(x) = "pmtAmount" Then
                    If IsDBNull(dr(x)) Then
                        strValue = "$0.00"
                    Else
                        strValue = Format(dr(x), "$#,##0.00")
                    End If

                ElseIf dr.GetName(x) = "pmtDate" Then
                    strValue = Format(dr(x), "Short Date")

                Else
                    If IsDBNull(dr(x)) Then
                        strValue = ""
                    Else
                        strValue = CStr(dr(x))
                    End If
                End If

                strValue = ag.CharacterCheckForXML(strValue)

                sw.WriteLine("    <" & dr.GetName(x) & ">" & strValue & "</" & dr.GetName(x) & ">")
            Next

            sw.WriteLine("  </Payment>")
            intRows = intRows + 1
            Application.DoEvents()
        Loop

        dr.Close()
        cmd.Dispose()
        sw.WriteLine("</Payments>")
        sw.Close()

        cn.Dispose()
        ag.Dispose()
        Return intRows
    End Function

    ''' <summary>
    ''' Saves the header's Active flag whenever the box changes after loading, provided a header
    ''' exists. When a linked sale is made inactive, it offers to cancel the arrangement too. A
    ''' successful cancel clears the link (ID 0) and marks the label red with an empty Tag.
    ''' </summary>
    Private Sub chkActive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkActive.CheckedChanged
        If intThisSalesHeaderID > 0 And blnFormLoaded Then
            Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
            soldadexSH.Active = chkActive.Checked
            If soldadexSH.Save Then
                If Not chkActive.Checked And soldadexSH.GeckoArrangementID > 0 Then
                    'Sale was linked to a Gecko Arrangement
                    If MessageBox.Show("This Sale is linked to a Gecko Direct Debit Arrangement. " & Environment.NewLine & Environment.NewLine & "Do you wish to Cancel this Arrangement too? " & Environment.NewLine & Environment.NewLine & "If you say No, then the customer will continue to be billed by the system", "Cancel Arrangement Too?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        Dim gcStore As New Gecko.clsGeckoStoredProcedures
                        ' The arrangement is cancelled in Gecko before the sale's link is cleared,
                        ' so a failed cancel leaves the link in place.
                        If gcStore.ArrangementCancel(soldadexSH.GeckoArrangementID, 0) Then
                            soldadexSH.GeckoArrangementID = 0
                            If soldadexSH.Save Then
                                lblArrangementActive.Tag = ""
                                lblArrangementActive.BackColor = colArngError
                            Else
                                MessageBox.Show(soldadexSH.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Else
                            MessageBox.Show(gcStore.ErrorsAll, "Error(s) Cancelling The Arrangement", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            Else
                MessageBox.Show(soldadexSH.ErrorsAll, "Error(s) Saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If


    End Sub

    Private Sub lstContacts_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstContacts.MouseUp
    End Sub

    ''' <summary>
    ''' For an existing header, brings tblSalesClassType in line with the checked list. It inserts a
    ''' row for each checked type not yet stored and deletes the stored rows for unchecked types.
    ''' Example: stored {1, 3} and checked {1, 2} inserts 2, deletes 3 and leaves 1 alone.
    ''' </summary>
    Private Sub AlterValidClassTypes()
        Dim ag As New ElrotraGeneral

        If intThisSalesHeaderID > 0 Then
            Dim intCurrentClasses() As Integer, intClassTypeID As Integer
            Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)

            'Get Valid ClassTypes for this sales header from the database
            intCurrentClasses = soldadexSH.ValidClassTypes

            'For all class types which are current checked, make sure that they are entered into the database
            For x As Integer = 0 To lstClassTypes.CheckedItems.Count - 1
                ' CheckedItems entries are DataRowViews, and item(0) is the ClassTypeID from the
                ' first column.
                intClassTypeID = lstClassTypes.CheckedItems(x).item(0)
                If Not ag.ArrayHasValue(intCurrentClasses, intClassTypeID) Then
                    'INSERT into database
                    Dim strSQL As String = "INSERT INTO tblSalesClassType ( sctSalesHeaderID , sctClassTypeID ,sctStatus , sctCreateID ,sctCreateTS) VALUES (" & intThisSalesHeaderID.ToString & " , " & intClassTypeID.ToString & " ,  1 , " & pusrCurrent.UserID.ToString & " , GetDate() ) "
                    If Not ag.ExecCommand(strSQL) Then
                        MessageBox.Show(ag.ErrorsAll, "AlterValidClassTypes - INSERT")
                        ' The first failed insert shows the error and skips the remaining inserts,
                        ' but the delete pass still runs.
                        Exit For
                    End If
                End If
            Next

            'For all class types which are unchecked, make sure that they are removed from the database
            For x As Integer = 0 To lstClassTypes.Items.Count - 1
                If lstClassTypes.GetItemCheckState(x) = CheckState.Unchecked Then
                    intClassTypeID = lstClassTypes.Items.Item(x).item(0)
                    ' Unchecked types that were never stored are ignored, so only rows that exist
                    ' are deleted.
                    If ag.ArrayHasValue(intCurrentClasses, intClassTypeID) Then
                        'DELETE from database
                        Dim strSQL As String = "DELETE FROM tblSalesClassType " & _
                                               "WHERE sctSalesHeaderID = " & intThisSalesHeaderID.ToString & _
                                               " AND sctClassTypeID  = " & intClassTypeID.ToString
                        ' This removes the row outright, whereas the insert pass writes rows with
                        ' sctStatus 1.
                        If Not ag.ExecCommand(strSQL) Then
                            MessageBox.Show(ag.ErrorsAll, "AlterValidClassTypes - DELETE")
                            Exit For
                        End If

                    End If
                End If


            Next

        End If

        ag.Dispose()
    End Sub

    ''' <summary>
    ''' For an existing header, brings the tblSalesContact links in line with lstContacts. With no
    ''' stored links, every checked contact is added. Otherwise missing checked contacts are added
    ''' and unchecked stored ones are deactivated.
    ''' </summary>
    Private Sub AlterValidContacts()
        Dim ag As New ElrotraGeneral

        If intThisSalesHeaderID > 0 Then
            Dim intCurrentContacts() As Integer, x As Integer = 0, obj As Object

            For x = 0 To lstContacts.Items.Count - 1
                obj = lstContacts.Items(x)
            Next

            Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)

            'Get Valid Contacts for this sales header from the database
            intCurrentContacts = soldadexSH.ValidContacts

            ' ValidContacts returning Nothing is taken to mean no stored links, so the whole
            ' checked set is inserted.
            If IsNothing(intCurrentContacts) Then
                'Insert all as a fresh set of Contacts
                For x = 0 To lstContacts.CheckedItems.Count - 1
                    Dim soldadexSC As New SoldadexSalesContact
                    Dim dv As DataRowView
                    Dim intContactID As Integer = 0
                    dv = CType(lstContacts.CheckedItems(x), DataRowView)
                    ' A Nothing entry leaves the contact ID at 0, and that link is still saved.
                    If Not IsNothing(dv) Then
                        intContactID = CInt(dv.Item("conID"))
                    End If

                    With soldadexSC
                        .SalesHeaderID = intThisSalesHeaderID
                        .ContactID = intContactID
                        .CreateID = pusrCurrent.UserID
                        .CreateTS = Now()
                        .Status = True
                    End With

                    If Not soldadexSC.Save() Then
                        MessageBox.Show("The contact could not be linked to this Sale.", "Error(s) Saving Contact", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next

            Else
                'For all Contacts which are currently in the list, check whether they are entered into the database
                For x = 0 To lstContacts.CheckedItems.Count - 1 'Create those that do not already exist
                    Dim dv As DataRowView
                    Dim intContactID As Integer = 0
                    dv = CType(lstContacts.CheckedItems(x), DataRowView)
                    If Not IsNothing(dv) Then
                        intContactID = CInt(dv.Item("conID"))
                    End If

                    ' Only contacts missing from the stored list are inserted, so running this
                    ' again does not duplicate links.
                    If Not ag.ArrayHasValue(intCurrentContacts, intContactID) Then
                        'Create a new salescontact record because it does not exist already
                        Dim soldadexSC As New SoldadexSalesContact
                        With soldadexSC
                            .SalesHeaderID = intThisSalesHeaderID
                            .ContactID = intContactID
                            .CreateID = pusrCurrent.UserID
                            .CreateTS = Now()
                            .Status = True
                        End With

                        If Not soldadexSC.Save() Then
                            MessageBox.Show("The contact could not be linked to this Sale.", "Error(s) Saving Contact", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If

                Next x

                'For all contacts which are unchecked, make sure that they are removed from the database
                For x = 0 To lstContacts.Items.Count - 1
                    If lstContacts.GetItemCheckState(x) = CheckState.Unchecked Then
                        Dim dv As DataRowView
                        Dim intContactID As Integer = 0
                        dv = CType(lstContacts.Items(x), DataRowView)
                        If Not IsNothing(dv) Then
                            intContactID = CInt(dv.Item("conID"))
                        End If

                        If ag.ArrayHasValue(intCurrentContacts, intContactID) Then
                            ' Loads the link by header and contact; only an existing link (SlcID >
                            ' 0) is deactivated, with Status false and the user and time stamps.
                            Dim soldadexSC As New SoldadexSalesContact(intThisSalesHeaderID, intContactID)
                            If soldadexSC.SlcID > 0 Then
                                With soldadexSC
                                    .SalesHeaderID = intThisSalesHeaderID
                                    .ContactID = intContactID
                                    .InactiveID = pusrCurrent.UserID
                                    .InactiveTS = Now()
                                    .Status = False
                                End With
                                soldadexSC.Save()
                            End If
                        End If
                    End If
                Next

            End If
        End If

        ag.Dispose()
    End Sub


    ''' <summary>
    ''' Saves the contact links first and then the class-type links, both from the current check
    ''' states.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        AlterValidContacts()
        AlterValidClassTypes()
    End Sub

    ''' <summary>
    ''' With a positive linked ID and a green label, it reopens that arrangement. Otherwise it
    ''' offers the account's existing arrangements, and if none is chosen or none exist, it opens a
    ''' new arrangement prefilled from the sale summary. Every path that gets a positive ID saves it
    ''' on the header and colours the label.
    ''' </summary>
    Private Sub btnArrangement_Click(sender As System.Object, e As System.EventArgs) Handles btnArrangement.Click
        Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
        ' A red label, as CheckArng sets for an inactive arrangement, sends a linked sale down the
        ' select-or-create path instead of reopening it.
        If soldadexSH.GeckoArrangementID > 0 And lblArrangementActive.BackColor = colArngActive Then
            'Open the existing arrangement
            Dim frmArrangement As New frmArrangementDetails(pintGeckoBusinessID, intThisAccountID, soldadexSH.GeckoArrangementID)
            frmArrangement.Top = Me.Top
            frmArrangement.Left = Me.Left
            frmArrangement.Icon = Me.Icon

            If frmArrangement.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If frmArrangement.ArrangementID > 0 Then
                    soldadexSH.GeckoArrangementID = frmArrangement.ArrangementID
                    If soldadexSH.Save Then
                        lblArrangementActive.BackColor = colArngActive
                        lblArrangementActive.Tag = soldadexSH.GeckoArrangementID.ToString
                    End If
                Else
                    ' Tag "0" is numeric but not positive, so btnGeckoSync_Click will not sync.
                    lblArrangementActive.Tag = "0"
                    lblArrangementActive.BackColor = colArngError
                End If
            End If

        Else
            Dim blnSelectExistingArngNow As Boolean = False
            Dim gs As New Gecko.clsGeckoStoredProcedures
            Dim dt As DataTable
            ' A failed listing shows the errors and stops; an empty list goes straight to creating
            ' a new arrangement.
            If Not gs.ArrangementListByAccount(dt, pintGeckoBusinessID, intThisAccountID, False) Then
                MessageBox.Show(gs.ErrorsAll, "Error(s) Accessing Gecko Arrangements", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' AndAlso keeps dt.Rows from being read when the call left dt as Nothing.
            If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                If MessageBox.Show("Active Arrangements already exist for this Account in Gecko. Would you like to select an Existing Arrangement?", "Use Existing?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    blnSelectExistingArngNow = True
                End If
            End If

            If blnSelectExistingArngNow Then
                Dim frm As New frmArrangementSelect(pintGeckoBusinessID, intThisAccountID)
                frm.Top = Me.Top
                frm.Left = Me.Left
                frm.Icon = Me.Icon

                ' The selection dialog signals a choice with DialogResult.Yes, not OK.
                If frm.ShowDialog(Me) = DialogResult.Yes Then
                    If frm.ArrangementID > 0 Then
                        soldadexSH.GeckoArrangementID = frm.ArrangementID
                        If soldadexSH.Save Then
                            lblArrangementActive.BackColor = colArngActive
                            lblArrangementActive.Tag = soldadexSH.GeckoArrangementID.ToString
                        Else
                            MessageBox.Show(soldadexSH.ErrorsAll, "Error(s) Saving Sale", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            lblArrangementActive.BackColor = colArngError
                        End If
                    Else
                        lblArrangementActive.BackColor = colArngError
                    End If
                End If

            Else
                'Create a new Arrangement
                Dim coAmount As Double = 0, strEMail As String = "", strName As String = "", frq As Gecko.GeckoGeneral.PaymentFrequency
                ' frq starts at the enum's default zero value and changes only when the summary
                ' row gives a recognised period.
                Dim ads As New ElrotraStoredProcedures
                Dim dtP As DataTable
                If ads.ExecuteStoredProc("exec GetSalesSummaryForArrangement " & intThisSalesHeaderID.ToString, dtP) Then
                    If Not IsNothing(dtP) Then
                        If dtP.Rows.Count > 0 Then
                            Dim dr As DataRow
                            dr = dtP.Rows(0)
                            If Not IsDBNull(dr.Item("PriceTotal")) Then coAmount = CDbl(dr.Item("PriceTotal"))
                            If Not IsDBNull(dr.Item("FirstName")) Then strName = CStr(dr.Item("FirstName"))
                            If Not IsDBNull(dr.Item("Email")) Then strEMail = CStr(dr.Item("Email"))

                            If Not IsDBNull(dr("itmValidMonths")) Then     'Set the frequency to MONTHLY
                                If dr("itmValidMonths") = 1 Then frq = GeckoGeneral.PaymentFrequency.Monthly
                            End If
                            If Not IsDBNull(dr("itmValidDays")) Then       'Set the frequency according to the days
                                ' The days test runs after the months test, so when both are set
                                ' the days win. Example: itmValidMonths 1 with itmValidDays 7
                                ' gives Weekly, while 30 days and no months leaves frq at its
                                ' default.
                                If dr("itmValidDays") = 14 Then
                                    frq = GeckoGeneral.PaymentFrequency.Fortnightly
                                ElseIf dr("itmValidDays") = 7 Then
                                    frq = GeckoGeneral.PaymentFrequency.Weekly
                                ElseIf dr("itmValidDays") = 1 Then
                                    frq = GeckoGeneral.PaymentFrequency.Daily
                                End If
                            End If
                        End If
                    End If
                End If

                Dim frmArrangement As New Gecko.frmArrangementDetails(pintGeckoBusinessID, intThisAccountID, coAmount, GeckoGeneral.ArrangementType.DD_Recurring, frq, dtpSaleDate.Value, strName, strEMail)
                frmArrangement.Top = Me.Top
                frmArrangement.Left = Me.Left
                frmArrangement.Icon = Me.Icon

                ' The dialog result is ignored; a positive ArrangementID afterwards is what counts
                ' as a created arrangement.
                frmArrangement.ShowDialog()

                If frmArrangement.ArrangementID > 0 Then
                    soldadexSH.GeckoArrangementID = frmArrangement.ArrangementID
                    If soldadexSH.Save Then
                        lblArrangementActive.BackColor = colArngActive
                        lblArrangementActive.Tag = soldadexSH.GeckoArrangementID.ToString
                    Else
                        lblArrangementActive.Tag = "0"
                        lblArrangementActive.BackColor = colArngError
                    End If
                Else
                    lblArrangementActive.Tag = "0"
                    lblArrangementActive.BackColor = colArngError
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Each key release in the list saves the class-type links at once.
    ''' </summary>
    Private Sub lstClassTypes_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lstClassTypes.KeyUp
        Me.Cursor = Cursors.WaitCursor
        AlterValidClassTypes()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each mouse release in the list saves the class-type links at once, under a wait cursor.
    ''' </summary>
    Private Sub lstClassTypes_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstClassTypes.MouseUp
        Me.Cursor = Cursors.WaitCursor
        AlterValidClassTypes()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Unlinks by saving -1 as the arrangement ID, which the positive-ID checks in this class treat
    ''' as no link. The label changes only if the save succeeds.
    ''' </summary>
    Private Sub lblArrangementActive_DoubleClick(sender As Object, e As System.EventArgs) Handles lblArrangementActive.DoubleClick
        If MessageBox.Show("Are you sure you wish to unlink the Arrangement from this Sale?", "Un-Link?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim soldadexSH As New SoldadexSalesHeader(pintElrotraBusinessID, intThisSalesHeaderID)
            soldadexSH.GeckoArrangementID = (-1)
            If soldadexSH.Save Then
                lblArrangementActive.BackColor = colArngError
                lblArrangementActive.Tag = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Tag must hold a positive number. An empty Tag fails IsNumeric and "0" fails the second
    ''' test, so only a label set from a real arrangement ID allows a sync.
    ''' </summary>
    Private Sub btnGeckoSync_Click(sender As System.Object, e As System.EventArgs) Handles btnGeckoSync.Click
        If Not IsNumeric(lblArrangementActive.Tag) Then Exit Sub
        If CLng(lblArrangementActive.Tag) <= 0 Then Exit Sub

        If MessageBox.Show("By clicking Yes, you will be removing all the payments on this form and replacing them with what appears in the Gecko System. " & Environment.NewLine & Environment.NewLine & "Are you sure you wish to proceed?", "Re-Sync Gecko Payments To Elrotra?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            SyncGecko()


            ' SyncGecko already reloads the payments, so only the totals remain to be recomputed.
            CalcSaleTotals()
            Me.Cursor = Cursors.Default
            Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' Replaces the sale's payments with those recorded in Gecko, in three stages that each run
    ''' only when the previous one succeeded. First it deactivates all active payments of this sale,
    ''' then it clears trnForeignID on the arrangement's active type 1 and 2 transactions, then it
    ''' syncs payments and costs. The payment grid is reloaded at the end whatever happened.
    ''' </summary>
    Private Sub SyncGecko()
        Dim blnSyncOK As Boolean = True

        'Reset IDs of Elrotra Payments so that they do not match incorrectly against Gecko Transactions that have not been loaded yet
        Dim ag As New ElrotraGeneral
        ' Deactivates rather than deletes, stamping the current user and the server time.
        Dim strSQL As String = "Update tblPaymentMaster Set pmtStatus = 0 , pmtInactiveID = " & pusrCurrent.UserID.ToString & " , pmtInactiveTS = SysDateTime() Where pmtStatus = 1 And pmtSalesHeaderID = " & intThisSalesHeaderID.ToString
        blnSyncOK = ag.ExecCommand(strSQL)
        If Not blnSyncOK Then
            MessageBox.Show(ag.ErrorsAll, "Error(s) In Elrotra", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Dim ggs As New GeckoGeneral

        'Reset IDs of Gecko Transactions so that they do not match incorrectly against Elrotra Payments
        Dim gtm As New clsGeckoStoredProcedures()
        If blnSyncOK Then
            ' The arrangement ID comes from the label's Tag, which btnGeckoSync_Click has checked
            ' is a positive number.
            strSQL = "Update tblTransactionMaster Set trnForeignID = 0 Where trnArrangementID = " & lblArrangementActive.Tag & " And trnStatus = 1 And trnTypeID In (1,2) "
            blnSyncOK = ggs.ExecCommand(strSQL, 0)
            If Not blnSyncOK Then
                MessageBox.Show(ggs.ErrorsAll, "Error(s) In Gecko - Reset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        'Sync the Elrotra Payments to the Gecko Transactions
        If blnSyncOK Then
            Dim gf As New clsGeckoFunctions
            ' Payments are synced by account, while the cost sync also receives the arrangement ID
            ' from the Tag.
            blnSyncOK = gf.SyncGeckoPayments(pintElrotraBusinessID, pintGeckoBusinessID, intThisAccountID)
            If Not blnSyncOK Then MessageBox.Show(gf.ErrorsAll, "Error(s) In Gecko - Sync Payments", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' This result overwrites blnSyncOK, so the cost sync runs even when the payment sync
            ' reported errors.
            blnSyncOK = gf.SyncGeckoCosts(pintElrotraBusinessID, pintGeckoBusinessID, intThisAccountID, CInt(lblArrangementActive.Tag))
            If Not blnSyncOK Then MessageBox.Show(gf.ErrorsAll, "Error(s) In Gecko - Sync Costs", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' If a later stage failed after the payments were deactivated, this reload shows the sale
        ' without those payments.
        LoadPayments()

    End Sub

End Class
