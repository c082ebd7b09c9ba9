''' <summary>
''' Turns the raw bytes that rxData reads back into the values the form shows. Each function is
''' the inverse of the TextChanged handler that stores the value.
''' </summary>
Module Data

    ''' <summary>
    ''' Engine speed is stored as rpm times 4 in two bytes, high byte first, each given as two-digit
    ''' hex text. Example: "17", "70" is 6000, shown as 1500.
    ''' </summary>
    Function getRPM(ByVal high As String, ByVal low As String) As Double
        Return CInt("&H" & high & low) / 4
    End Function

    ''' <summary>
    ''' Gives back the percentage between idle and max voltage that txtMaxOutput_TextChanged and
    ''' txtECOSpeeder_TextChanged stored in 0.0195 steps. Example: max 4.00, idle 1.00, 128 gives 50.
    ''' </summary>
    Function ECOOutput(ByVal value As Double) As Double
        Dim maxTorque As Double = voltage(frmMain.DataRecivedLPSString(13), frmMain.DataRecivedLPSString(14))
        Dim maxIdleTorque As Double = voltage(frmMain.DataRecivedLPSString(17), frmMain.DataRecivedLPSString(64))

        Return Math.Round((value * 0.0195 - maxIdleTorque) / ((maxTorque - maxIdleTorque) / 100.0))
    End Function

    ''' <summary>
    ''' Two bytes as one 16-bit value times 0.00122, rounded to 2 decimals as the handlers do.
    ''' </summary>
    Private Function voltage(ByVal high As Byte, ByVal low As Byte) As Double
        Return Convert.ToDouble(Decimal.Round(CDec((high * 256 + low) * 0.00122), 2, MidpointRounding.AwayFromZero))
    End Function

End Module
