''' <summary>
''' A Windows Forms dialog for editing one entry from the Income, ExpFix or ExpVar table. The caller
''' sets TableName and the Item properties before showing it; Load fills the category lists for that
''' table and copies the values into the controls. Enter moves focus from field to field and finally
''' triggers OK. OK writes the control values back into the same properties and closes the form only
''' when the amount is a non-zero number. Category and subcategory lists are kept in step, because a
''' category's list position is used as its index into the table's category array.
''' </summary>
Public Class frmItemChange

    Private _TableName As String
    Private _ItemCategory As String
    Private _ItemSubCategory As String
    Private _ItemDate As Date
    Private _ItemAmount As Single
    Private _ItemCurrency As String

    Public Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(value As String)
            _TableName = value
        End Set
    End Property

    Public Property ItemCategory() As String
        Get
            Return _ItemCategory
        End Get
        Set(value As String)
            _ItemCategory = value
        End Set
    End Property

    Public Property ItemSubCategory() As String
        Get
            Return _ItemSubCategory
        End Get
        Set(value As String)
            _ItemSubCategory = value
        End Set
    End Property

    Public Property ItemDate() As Date
        Get
            Return _ItemDate
        End Get
        Set(value As Date)
            _ItemDate = value
        End Set
    End Property

    Public Property ItemAmount() As Single
        Get
            Return _ItemAmount
        End Get
        Set(value As Single)
            _ItemAmount = value
        End Set
    End Property

    Public Property ItemCurrency() As String
        Get
            Return _ItemCurrency
        End Get
        Set(value As String)
            _ItemCurrency = value
        End Set
    End Property

    Private Sub frmItemChange_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The title is set first, so it does not depend on whether TableName matches any of the
        ' three known tables.
        SetLanguageEditItem()

        'Setze Kategorien für Dialog
        If TableName = "Income" Then
            Set_Categ_frmItemChange(CategInc)
            ' Set_Categ_frmItemChange has just cleared cmbCateg, so SelectedIndex is -1 here and
            ' this call only empties the subcategory list.
            Set_SubCateg_frmItemChange(CategInc)
        ElseIf TableName = "ExpFix" Then
            Set_Categ_frmItemChange(CategExpFix)
            Set_SubCateg_frmItemChange(CategExpFix)
        ElseIf TableName = "ExpVar" Then
            Set_Categ_frmItemChange(CategExpVar)
            Set_SubCateg_frmItemChange(CategExpVar)
        End If

        'Kopiere Werte von Zelle in ComboBox
        If ItemCategory <> "" Then
            ' If the text matches a list entry and selects it, SelectedIndexChanged refills the
            ' subcategories and puts the first one in cmbSubCateg. Setting cmbSubCateg below,
            ' after this, keeps the stored subcategory instead.
            cmbCateg.Text = ItemCategory
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    cmbCateg.Text = "Kategorie..."
                Case "English"
                    cmbCateg.Text = "Category..."
                Case Else
                    cmbCateg.Text = "Category..."
            End Select
            ' Gray is set after the text, because assigning Text fires cmbCateg_TextChanged, which
            ' switches the colour back to black.
            cmbCateg.ForeColor = Color.Gray
        End If

        If ItemSubCategory <> "" Then
            cmbSubCateg.Text = ItemSubCategory
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    cmbSubCateg.Text = "Unterkategorie..."
                Case "English"
                    cmbSubCateg.Text = "Sub category..."
                Case Else
                    cmbSubCateg.Text = "Sub category..."
            End Select
            cmbSubCateg.ForeColor = Color.Gray
        End If

        dtpDate.Value = ItemDate
        ' The amount is shown with two decimals, for example 12.5 becomes "12.50", using the
        ' current culture's decimal separator.
        txtAmount.Text = Format(ItemAmount, "0.00")
        lblCurr.Text = ItemCurrency

    End Sub

    ' TextBoxen ####################################
    Private Sub cmbCateg_DropDown(sender As Object, e As EventArgs) Handles cmbCateg.DropDown
        ' Opening the list turns the placeholder colour into normal text colour before the user
        ' picks a value.
        cmbCateg.ForeColor = Color.Black
    End Sub

    Private Sub cmbCateg_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbCateg.KeyPress
        ' Chr(13) is Enter. Each field's handler passes focus on in the order category,
        ' subcategory, date, amount.
        If e.KeyChar = Chr(13) Then
            cmbSubCateg.Focus()
        End If
    End Sub

    Private Sub cmbSubCateg_DropDown(sender As Object, e As EventArgs) Handles cmbSubCateg.DropDown
        cmbSubCateg.ForeColor = Color.Black
    End Sub

    Private Sub cmbSubCateg_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbSubCateg.KeyPress
        If e.KeyChar = Chr(13) Then
            dtpDate.Focus()
        End If
    End Sub

    Private Sub dtpDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpDate.KeyPress
        If e.KeyChar = Chr(13) Then
            txtAmount.Focus()
        End If
    End Sub

    Private Sub txtAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAmount.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the amount field acts like the OK button, including its validation.
            btnOK_Click(sender, e)
        End If
    End Sub

    Private Sub txtAmount_TextChanged(sender As Object, e As EventArgs) Handles txtAmount.TextChanged
        ' The caret position is saved so that it can be restored after the text has been checked
        ' and written back.
        Dim tbCursor As Integer = txtAmount.SelectionStart
        Dim tbText As String = txtAmount.Text

        Kontr_TextBox_Zahl(tbText, tbCursor)

        txtAmount.Text = tbText
        txtAmount.SelectionStart = tbCursor
    End Sub

    Private Sub cmbCateg_TextChanged(sender As Object, e As EventArgs) Handles cmbCateg.TextChanged
        Dim tbCursor As Integer = cmbCateg.SelectionStart
        Dim tbText As String = cmbCateg.Text

        ' Semicolons and angle brackets are kept out of category names typed by the user.
        Dim myChar(0 To 2) As String
        myChar(0) = ";"
        myChar(1) = "<"
        myChar(2) = ">"
        Kontr_TextBox_PreventChar(tbText, tbCursor, myChar)

        cmbCateg.Text = tbText
        cmbCateg.SelectionStart = tbCursor

        ' Any typed or programmatic text change counts as a real value, so the placeholder gray is
        ' dropped.
        cmbCateg.ForeColor = Color.Black
    End Sub

    Private Sub cmbSubCateg_TextChanged(sender As Object, e As EventArgs) Handles cmbSubCateg.TextChanged
        Dim tbCursor As Integer = cmbSubCateg.SelectionStart
        Dim tbText As String = cmbSubCateg.Text

        Dim myChar(0 To 2) As String
        myChar(0) = ";"
        myChar(1) = "<"
        myChar(2) = ">"
        Kontr_TextBox_PreventChar(tbText, tbCursor, myChar)

        cmbSubCateg.Text = tbText
        cmbSubCateg.SelectionStart = tbCursor

        cmbSubCateg.ForeColor = Color.Black
    End Sub

    Private Sub cmbCateg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCateg.SelectedIndexChanged
        'Setze Kategorie nach Änderung der Auswahlbox
        If TableName = "Income" Then
            Set_SubCateg_frmItemChange(CategInc)
        ElseIf TableName = "ExpFix" Then
            Set_SubCateg_frmItemChange(CategExpFix)
        ElseIf TableName = "ExpVar" Then
            Set_SubCateg_frmItemChange(CategExpVar)
        End If
    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        'Weitergabe der Daten
        If cmbCateg.Text <> "" And cmbCateg.Text <> "Kategorie..." And cmbCateg.Text <> "Category..." Then
            ItemCategory = cmbCateg.Text
        Else
            ItemCategory = ""
        End If

        If cmbSubCateg.Text <> "" And cmbSubCateg.Text <> "Unterkategorie..." And cmbSubCateg.Text <> "Sub category..." Then
            ItemSubCategory = cmbSubCateg.Text
        Else
            ItemSubCategory = ""
        End If

        ItemDate = dtpDate.Value

        ' An empty, non-numeric or zero amount is rejected. The field is cleared and focused, and
        ' the form stays open with the earlier properties unchanged apart from category,
        ' subcategory and date.
        If txtAmount.Text <> "" AndAlso IsNumeric(txtAmount.Text) Then
            If CSng(txtAmount.Text) <> 0 Then
                ItemAmount = CSng(txtAmount.Text)
            Else
                txtAmount.Text = ""
                txtAmount.Focus()
                Exit Sub
            End If
        Else
            txtAmount.Text = ""
            txtAmount.Focus()
            Exit Sub
        End If

        ' The form closes only on this path, with all the Item properties now holding the edited
        ' values.
        Me.Close()
    End Sub


    ' Prozeduren ################################
    Private Sub SetLanguageEditItem()
        ' Any language other than "Deutsch" falls back to English.
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Eintrag ӓndern..."
            Case "English"
                Me.Text = "Edit item..."
            Case Else
                Me.Text = "Edit item..."
        End Select
    End Sub

    Private Sub Set_Categ_frmItemChange(Category() As Categ)
        ' Setze Kategorien in ComboBox in EinAuszahlFeste
        Dim i As Integer = 0
        ' Names are added in array order, so a list index equals the index into the Category
        ' array. Set_SubCateg_frmItemChange relies on this.
        cmbCateg.Items.Clear()
        ' A table with no categories (Nothing) leaves the list empty.
        If Not IsNothing(Category) Then ' Frage, ob Array (Ein oder Auszahlung) überhaupt Werte enthält
            ' Kategorien nach ComboBox eintragen
            For i = 0 To UBound(Category)
                cmbCateg.Items.Add(Category(i).Name)
            Next
        End If
    End Sub

    Private Sub Set_SubCateg_frmItemChange(Category() As Categ)
        ' Setze Unterkategorien Kategorien in ComboBox in EinAuszahlFeste
        Dim i As Integer = 0
        Dim I2 As Integer = 0
        Dim entry As String = ""
        cmbSubCateg.Items.Clear()
        ' Subcategories are filled only when a category is selected. Otherwise the list just stays
        ' cleared.
        If Not IsNothing(Category) And cmbCateg.SelectedIndex > -1 Then ' Frage, ob Array (Ein oder Auszahlung) überhaupt Werte enthält
            I2 = cmbCateg.SelectedIndex
            ' Kategorien nach ComboBox eintragen
            If I2 > -1 And I2 <= UBound(Category) Then
                entry = Category(I2).SubCateg(0)
                i = 0
                ' The subcategory array is read until an entry equal to "break". For example,
                ' SubCateg {"Rent","Power","break"} adds two items, and "Rent" becomes the text.
                Do While entry <> "break"
                    cmbSubCateg.Items.Add(entry)
                    i = i + 1
                    entry = Category(I2).SubCateg(i)
                Loop
                ' A category whose first subcategory entry is "break" gets no items and shows the
                ' gray placeholder instead.
                If cmbSubCateg.Items.Count > 0 Then
                    cmbSubCateg.Text = CStr(cmbSubCateg.Items(0))
                    cmbSubCateg.ForeColor = Color.Black
                Else
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            cmbSubCateg.Text = "Unterkategorie..."
                        Case "English"
                            cmbSubCateg.Text = "Sub category..."
                        Case Else
                            cmbSubCateg.Text = "Sub category..."
                    End Select
                    cmbSubCateg.ForeColor = Color.Gray
                End If
            End If
        End If
    End Sub

End Class
