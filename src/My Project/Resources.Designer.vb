Namespace My.Resources

    ''' <summary>The images the screens show. The project holds no art: each is a blank 16×16 bitmap.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private Function Imagem() As System.Drawing.Bitmap
            Return New System.Drawing.Bitmap(16, 16)
        End Function

        Friend ReadOnly Property Sem_título() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property accept() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property add1() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property calculator() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property calculator_accept() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property down() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property folha() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property home() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property process() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property remove() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property remove1() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property search() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property search1() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

        Friend ReadOnly Property users() As System.Drawing.Bitmap
            Get
                Return Imagem()
            End Get
        End Property

    End Module

End Namespace
