Namespace My.Resources

    'Placeholder art and sound: every card face and Back1 is one blank 55x73 PNG and every sound
    'one short silent WAV (src/Resources), as no art or sound exists for this table.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Classic_CanastaII.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property JR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("JR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Back1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Back1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C10() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C10"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C3"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C6"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C7"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C8"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property C9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("C9"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CJ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CJ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CK"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CQ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CQ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D10() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D10"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D3"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D6"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D7"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D8"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D9"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DJ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DJ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DK"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DQ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DQ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H10() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H10"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H3"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H6"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H7"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H8"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H9"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HJ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HJ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HK"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HQ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HQ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S10() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S10"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S3"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S5"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S6"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S7"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S8"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property S9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("S9"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SA"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SJ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SJ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SK"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SQ() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SQ"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CARD_1() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("CARD_1")
            End Get
        End Property

        Friend ReadOnly Property RIFFLE() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("RIFFLE")
            End Get
        End Property

        Friend ReadOnly Property softapplause() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("softapplause")
            End Get
        End Property

        Friend ReadOnly Property Uhho() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Uhho")
            End Get
        End Property
    End Module
End Namespace
