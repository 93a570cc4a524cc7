Imports Microsoft.Win32

''' <summary>
''' Shows the registration and trial window. On load it reads a record through Check_Register,
''' splits it into fields, works out the days left in the trial and writes the record back with the
''' latest date seen. The five public fields hold those slices, and bRegister_Click and AddPlus
''' reuse them when they build a new record. A serial that passes the character checks stores a
''' registered record, and typing "plus5" asks AddPlus for a trial extension. Every record written
''' is passed through Encript with 9 before Grava_Registro stores it.
''' </summary>
Public Class fSerial
    ''' <summary>
    ''' Filled in fSerial_Load from fixed positions of the record: 1 character for type, 10 for
    ''' start date, 10 for latest date, 1 for plus-days and 17 for serial.
    ''' </summary>
    Public mLerTipoRegistro As String = ""
    Public mLerDataInicio As String = ""
    Public mLerDataMaior As String = ""
    Public mLerPlusDias As String = ""
    Public mLerSerial As String = ""

    Private Sub fSerial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mLer As String

        ' The record is read by position, so each slice below relies on the writers keeping dates
        ' as yyyy-MM-dd (10 characters) and plus-days as one character.
        mLer = Check_Register()
        mLerTipoRegistro = Mid(mLer, 1, 1)
        mLerDataInicio = Mid(mLer, 2, 10)
        mLerDataMaior = Mid(mLer, 12, 10)
        mLerPlusDias = Mid(mLer, 22, 1)
        mLerSerial = Mid(mLer, 23, 17)

        Dim mVencimento As Date
        Dim mDataInicio As Date

        ' The trial end is the start date plus either the stored extra days or the default trial
        ' length.
        mDataInicio = mLerDataInicio
        If CInt(mLerPlusDias) > 0 Then
            mDataInicio = mDataInicio.AddDays(CInt(mLerPlusDias))
        Else
            mDataInicio = mDataInicio.AddDays(gQtdDiasTrial)
        End If

        ' mVencimento becomes the later of the stored latest date and now. If the stored date is
        ' ahead of the clock, the trial button is disabled.
        mVencimento = mLerDataMaior
        If mVencimento > Date.Now Then
            bTrial.Enabled = False
        Else
            mVencimento = Date.Now
        End If

        Dim lTotal As Integer

        ' Counts the days from the latest date to the trial end. For example, an end of 2024-01-31
        ' and a latest date of 2024-01-20 give 11, while an end already passed gives a negative
        ' number that is clamped to 0 below.
        lTotal = DateDiff(DateInterval.DayOfYear, CDate(mVencimento), CDate(mDataInicio))

        If lTotal < 1 Then
            lTotal = 0
            bTrial.Enabled = False
        End If

        ' Rewrites the record with the same start, plus-days and serial but with mVencimento as
        ' the latest date, so the next run compares against the furthest date seen so far.
        Grava_Registro(Encript(mLerTipoRegistro & mLerDataInicio & Format(mVencimento.Year, "0000") & "-" & Format(mVencimento.Month, "00") & "-" & Format(mVencimento.Day, "00") & mLerPlusDias & mLerSerial, 9))
        Text = "Register " & gNomeAplicativo
        lMessageSerial.Text = "Enter with the register key to continue using the " _
                              & gNomeAplicativo
        ' Shows "0" whenever the trial button is disabled, and the singular "day" for totals under
        ' 2.
        lTrialTime.Text = "You have more " & IIf(bTrial.Enabled = False, "0", lTotal) _
                          & " " & IIf(lTotal < 2 Or bTrial.Enabled = False, "day", "days") _
                          & " to use the trial version" & vbCrLf & "for more informations, try " & gURLEmpresa
    End Sub

    Private Sub Grava_Registro(ByVal pChave As String)
        'Salva o registro no windows
        '
        ' HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\
        '
        Dim rkey As RegistryKey
        ' The key is opened writable, and SetValue replaces any earlier record under the same
        ' value name.
        rkey = Registry.LocalMachine.OpenSubKey("Software\microsoft\windows\currentversion\", True)

        rkey.SetValue("activewindows", pChave)
    End Sub

    Private Sub bTrial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTrial.Click
        Me.Close()
    End Sub

    Private Sub bQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bQuit.Click
        gTrialCancel = False
        gQuestionaSaida = False
        Me.Close()
    End Sub

    Private Sub bRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRegister.Click
        ' Any runtime error during the checks jumps to the invalid-serial message.
        On Error GoTo L_Invalido
        ' The three boxes are split into single characters: five from mSerial_A, five from
        ' mSerial_B and seven from mSerial_C. Mid returns an empty string past the end of shorter
        ' text.
        Dim mLerChar(5), mLerNumber(5) As String
        Dim mLerChar_Sr(7) As String

        mLerChar(0) = Mid(mSerial_A.Text, 1, 1)
        mLerChar(1) = Mid(mSerial_A.Text, 2, 1)
        mLerChar(2) = Mid(mSerial_A.Text, 3, 1)
        mLerChar(3) = Mid(mSerial_A.Text, 4, 1)
        mLerChar(4) = Mid(mSerial_A.Text, 5, 1)

        mLerNumber(0) = Mid(mSerial_B.Text, 1, 1)
        mLerNumber(1) = Mid(mSerial_B.Text, 2, 1)
        mLerNumber(2) = Mid(mSerial_B.Text, 3, 1)
        mLerNumber(3) = Mid(mSerial_B.Text, 4, 1)
        mLerNumber(4) = Mid(mSerial_B.Text, 5, 1)

        mLerChar_Sr(0) = Mid(mSerial_C.Text, 1, 1)
        mLerChar_Sr(1) = Mid(mSerial_C.Text, 2, 1)
        mLerChar_Sr(2) = Mid(mSerial_C.Text, 3, 1)
        mLerChar_Sr(3) = Mid(mSerial_C.Text, 4, 1)
        mLerChar_Sr(4) = Mid(mSerial_C.Text, 5, 1)
        mLerChar_Sr(5) = Mid(mSerial_C.Text, 6, 1)
        mLerChar_Sr(6) = Mid(mSerial_C.Text, 7, 1)

        ' The literal "plus5" in the first box is a request for the trial extension, not a serial,
        ' and the form closes only if AddPlus grants it.
        If mSerial_A.Text.ToLower = "plus5" Then
            If AddPlus() = True Then
                Me.Close()
                Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' Each nested test must pass in turn, checking lower-cased characters against allowed sets
        ' or against each other (A4 with B2, A5 with C2 and C6). Failing any one falls through to
        ' L_Invalido.
        If mLerChar(0).ToLower Like "[xplmd4]" Then
            If mLerChar(1).ToLower Like "[vwk7z]" Then
                If mLerChar(2).ToLower Like "[yrp5]" Then
                    If mLerChar(3).ToLower = mLerNumber(1).ToLower Then
                        If mLerChar(4).ToLower Like (mLerChar_Sr(1)).ToLower And _
                           mLerChar(4).ToLower Like (mLerChar_Sr(5)).ToLower Then
                            If mLerNumber(0).ToLower Like "[139p]" Then
                                If mLerNumber(2).ToLower Like "[abrxmst]" Then
                                    If mLerNumber(3).ToLower Like "[2348]" Then
                                        If mLerNumber(4).ToLower Like "[9z3xm]" Then
                                            If mLerChar_Sr(0).ToLower Like "[rvx79k]" Then
                                                If mLerChar_Sr(2).ToLower Like "[am]" Then
                                                    If mLerChar_Sr(3).ToLower Like "[t9ra]" Then
                                                        If mLerChar_Sr(4).ToLower Like "[xyz1]" Then
                                                            If mLerChar_Sr(6).ToLower Like "[4plhzq]" Then
                                                                ' The type character stored is the third character
                                                                ' of mSerial_B. AddPlus compares this same character
                                                                ' with the 8th serial character to recognise a
                                                                ' registered record.
                                                                Grava_Registro(Encript(Mid(mSerial_B.Text, 3, 1) & mLerDataInicio & mLerDataMaior & mLerPlusDias & _
                                                                                       mSerial_A.Text & mSerial_B.Text & mSerial_C.Text, 9))
                                                                MessageBox.Show("Thanks for register " & gNomeAplicativo, gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                                                                Me.Close()
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

' Reached both when a check fails and falls through and when a runtime error occurs.
L_Invalido:
        MessageBox.Show("Invalid serial number, please check and try again", gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        On Error GoTo 0
    End Sub

    Private Function AddPlus() As Boolean
        'adicionar mais dias ao tempo do trial version caso o usuário não tenha autorizado
        'o pagamento da licença ou ainda não esteja preparado para finalizar o processo
        'a decisão de compra é do usuário, está opção será utilizada apenas uma vez
        If Not mLerTipoRegistro = Mid(mLerSerial, 8, 1) And CInt(mLerPlusDias) = 0 Then
            ' Start and latest dates are both reset to today, and the typed text replaces the
            ' stored serial, so the next load counts gQtdDiasTrialPlus days from today.
            Grava_Registro(Encript(mLerTipoRegistro & Format(Date.Now.Year, "0000") & "-" & _
                                   Format(Date.Now.Month, "00") & "-" & Format(Date.Now.Day, "00") & _
                                   Format(Date.Now.Year, "0000") & "-" & Format(Date.Now.Month, "00") & _
                                   "-" & Format(Date.Now.Day, "00") & gQtdDiasTrialPlus & (mSerial_A.Text & _
                                   mSerial_B.Text & mSerial_C.Text), 9))
            MessageBox.Show("You have more " & gQtdDiasTrialPlus & " " & _
                            IIf(gQtdDiasTrialPlus < 2, "day", "days") & " in your trial version !", _
                            gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return True

        Else
            MessageBox.Show("Sorry, you had extended time in your trial version !", _
                            gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return False
        End If

    End Function

End Class
