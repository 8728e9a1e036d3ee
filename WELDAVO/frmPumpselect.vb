' A dialog for choosing a pump, its gearset and its encoder, and for entering a density and a
' calibration factor. Load fills the pump type list from Pumpen and then either restores the
' earlier choice or presets index 0. Changing the pump type refills the gearset and encoder lists
' for that pump. OK first normalises both numbers with Konvertierer and checks their ranges. It
' then writes Dichte and Kalibrierfaktor, records the indices in Pumpen and stores a deep clone
' with the same indices in GewähltePumpe. None of Dichte, Kalibrierfaktor or GewähltePumpe is
' declared in this class.
Imports System.Globalization
Imports WELDAVO.clsParameter

Public Class frmPumpselect

    ''' <summary>
    ''' Filled from outside before the form is shown. Load reads its items, and its SelectedIndex
    ''' tells whether a choice was already made.
    ''' </summary>
    Friend Pumpen As New clsPumpenListe
    Private ButtonClick As Boolean

#Region "Presettings"
    ''' <summary>
    ''' Needs cboPumpType already filled. Index 0 fires cboPumpType_SelectedIndexChanged, which
    ''' fills the other two lists.
    ''' </summary>
    Friend Sub PumpenPreset()
        cboPumpType.SelectedIndex = 0 'Werte Voreinstellen
        cboGearset.SelectedIndex = 0
        cboEncoder.SelectedIndex = 0

    End Sub
#End Region
#Region "Button Click"
    Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Prüfung des Kalibrierfaktors Max Wert 1, Min-Wert größer 0
        Try
            ' The accepted range is above 0 up to and including 1, so 1 passes and 0 fails. Text
            ' that cannot be parsed makes CDbl throw, and the Catch shows the same message.
            If CDbl(Konvertierer(txtCalibrationfactor.Text)) > 1 Or CDbl(Konvertierer(txtCalibrationfactor.Text)) <= 0 Then
                MsgBox(My.Resources.Messages.FehlerKalibrierfaktor, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                txtCalibrationfactor.Focus()
                txtCalibrationfactor.SelectAll()
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(My.Resources.Messages.FehlerKalibrierfaktor, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            txtCalibrationfactor.Focus()
            txtCalibrationfactor.SelectAll()
            Exit Sub
        End Try

        'Prüfung ob Diche zwischen 0 und 15g/cm³ liegt
        Try
            ' Unlike the calibration factor, both limits are excluded here, so 15 is rejected.
            ' Both values are stored only once both are valid.
            If Convert.ToDouble(Konvertierer(txtDensity.Text)) <= 0 Or Convert.ToDouble(Konvertierer(txtDensity.Text)) >= 15 Then
                MsgBox(My.Resources.Messages.FehlerDichte, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                txtDensity.Focus()
                txtDensity.SelectAll()
                Exit Sub
            Else    'Variable delkarieren
                Dichte = Convert.ToDouble(Konvertierer(txtDensity.Text))
                Kalibrierfaktor = CDbl(Konvertierer(txtCalibrationfactor.Text))
            End If

        Catch ex As Exception
            MsgBox(My.Resources.Messages.FehlerDichte, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            txtDensity.Focus()
            txtDensity.SelectAll()
            Exit Sub
        End Try

        ' The pump index has to be set first so that SelectedItem on the next two lines is the
        ' chosen pump.
        Pumpen.SelectedIndex = cboPumpType.SelectedIndex
        Pumpen.SelectedItem.EncoderListe.SelectedIndex = cboEncoder.SelectedIndex
        Pumpen.SelectedItem.GetriebeListe.SelectedIndex = cboGearset.SelectedIndex

        ' The encoder and gearset indices are also set on the clone, so GewähltePumpe carries the
        ' chosen indices whatever DeepClone copies.
        GewähltePumpe = Pumpen.SelectedItem.DeepClone
        GewähltePumpe.EncoderListe.SelectedIndex = cboEncoder.SelectedIndex
        GewähltePumpe.GetriebeListe.SelectedIndex = cboGearset.SelectedIndex

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Dichte, Kalibrierfaktor and GewähltePumpe keep their earlier values.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub


#End Region
#Region "Form Elemente laden"
    Private Sub frmPumpselect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = My.Resources.Text.Titel

        'Texte setzen
        cboPumpType.Items.Clear()
        ' Items are added in list order, so a combo index equals the index into Pumpen that the
        ' change handler uses.
        For Each Pumpe As clsPumpe In Pumpen         'Combobox mit Pumpentypen laden
            cboPumpType.Items.Add(Pumpe.Bezeichnung)
        Next

        Try 'Vorbesetzen der Werte in den Arrays
            ' -1 means nothing has been chosen yet. Setting cboPumpType fires the change handler,
            ' which resets both sub-lists to 0, so gearset and encoder have to be restored after
            ' it. A stored index that is out of range throws and falls back to pump 0.
            If Pumpen.SelectedIndex = -1 Then
                Call PumpenPreset()
            Else
                cboPumpType.SelectedIndex = Pumpen.SelectedIndex
                cboGearset.SelectedIndex = GewähltePumpe.GetriebeListe.SelectedIndex
                cboEncoder.SelectedIndex = GewähltePumpe.EncoderListe.SelectedIndex
            End If
        Catch ex As Exception
            cboPumpType.SelectedIndex = 0
        End Try

        Try
            ' CStr formats with the current culture, the same separator that Konvertierer produces
            ' when OK reads the fields back.
            txtDensity.Text = CStr(Dichte)
            txtCalibrationfactor.Text = CStr(Kalibrierfaktor)
        Catch ex As Exception
            txtDensity.Text = "1"
            txtCalibrationfactor.Text = "1"
        End Try

    End Sub
#End Region
#Region "Rest"

    ''' <summary>
    ''' Each pump change rebuilds both lists and selects their first entries.
    ''' </summary>
    Private Sub cboPumpType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPumpType.SelectedIndexChanged    'Setzen der Preset Werte. Wenn die Pumpe gewechselt wird lädt er per Event die neuen Werte in die Listen
        cboGearset.Items.Clear()
        cboEncoder.Items.Clear()

        For Each Getriebe As clsGetriebe In Pumpen(cboPumpType.SelectedIndex).GetriebeListe
            cboGearset.Items.Add(Getriebe.Bezeichnung)
        Next
        cboGearset.SelectedIndex = 0
        For Each Kodierer As clsEncoder In Pumpen(cboPumpType.SelectedIndex).EncoderListe
            cboEncoder.Items.Add(Kodierer.Bezeichnung)
        Next
        cboEncoder.SelectedIndex = 0
    End Sub
#End Region
#Region "TextBox Validation"
    ''' <summary>
    ''' Returns False when the text does not parse in the current culture, and leaves the error
    ''' provider unchanged in that case.
    ''' </summary>
    Private Function ValidateTextBox(ByVal txtbox As TextBox) As Boolean
        Try
            Convert.ToDouble(txtbox.Text)
            ErrorProvider1.SetError(txtbox, String.Empty)
            ValidateTextBox = True
        Catch ex As Exception
            ValidateTextBox = False
        End Try
    End Function

    Private Sub txtDensity_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDensity.Validating
        If ValidateTextBox(txtDensity) Then
            ' The text is parsed, turned back into a culture string and then normalised. Only a
            ' value above 0 and below 15 clears the error; values outside that range leave it as
            ' it was.
            If CDbl(Konvertierer(CStr(Convert.ToDouble(txtDensity.Text)))) <= 0 Or CDbl(Konvertierer(CStr(Convert.ToDouble(txtDensity.Text)))) >= 15 Then
            Else
                ErrorProvider1.SetError(txtDensity, String.Empty)
            End If
        End If
    End Sub

    Private Sub txtCalibrationfactor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCalibrationfactor.Validating
        If ValidateTextBox(txtCalibrationfactor) Then
            ' Mirrors the OK check: a value above 0 up to 1 clears the error.
            If Convert.ToDouble(Konvertierer(txtCalibrationfactor.Text)) <= 0 Or Convert.ToDouble(Konvertierer(txtCalibrationfactor.Text)) > 1 Then
            Else
                ErrorProvider1.SetError(txtCalibrationfactor, String.Empty)
            End If
        End If

    End Sub

    ''' <summary>
    ''' With ',' as the culture separator, "0.8" and "0,8" both become "0,8". Text with a thousands
    ''' mark such as "1.000,5" becomes "1,000,5" and then fails to parse.
    ''' </summary>
    Private Function Konvertierer(ByVal Text As String) As String

        ' Both '.' and ',' become the current culture's decimal separator.
        Dim Trennzeichen As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Return Replace(Replace(Text, ".", Trennzeichen), ",", Trennzeichen)

    End Function
#End Region

End Class
