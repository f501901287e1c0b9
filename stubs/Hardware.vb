' ====================================================================================
'   STAND-IN FOR THE HARDWARE PROGRAM (not part of DorlaVik)
'   The real host drives the LEDs from the output slots and writes sensor readings to
'   the input slots. This stand-in does both by hand, through the same shared slots:
'     Hardware 40=800 41=0     sets input slots 40 and 41
'     Hardware 20 21 22        prints output slots 20, 21 and 22
'   Both kinds of argument may be mixed; they are handled in order.
' ====================================================================================
Module Hardware

    Function Main(ByVal args As String()) As Int32
        If args.Length = 0 Then
            Console.WriteLine("usage: Hardware SLOT=VALUE ... | SLOT ...")
            Return 1
        End If
        For Each arg As String In args
            Dim parts As String() = arg.Split("="c)
            If parts.Length = 2 Then
                Pribevel.Slots.WriteSlot(CInt(parts(0)), Val(parts(1)))
            Else
                Console.WriteLine(arg & " = " & Pribevel.Slots.ReadSlot_NoNan(CInt(arg)).ToString(Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return 0
    End Function

End Module
