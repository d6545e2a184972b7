Public Class CLS_Tokenizer
    '`CPP_Data es el String a Procesar
    Dim CPP_Data As String

    '`CPP_nToken es el Indice del Token actual
    Dim CPP_nToken As Integer

    '`CPP_Separator es el  String para determinar el Separador de Tokens
    Dim CPP_Separator As String = ","

    '`CPP_Token_Data es el areglo de string que identificar cada uno de los tokens
    Dim CPP_Token_Data() As String

    'Definimos las Funciones Publicas Para los objetos
    Public Sub init(st As String)
        'Inicializa las opciones por default.
        CPP_Data = st
        ' Splits on "," and restarts from the first token.
        setSeparator(",")
    End Sub

    Public Sub setSeparator(sp As String)
        'Ajusta el token a otro Separador
        CPP_Separator = sp
        ' Re-splits the whole string and restarts from the first token. init must run before this
        ' or nextToken.
        CPP_Token_Data = Split(CPP_Data, sp)
        'Inicializa la variable CPP_nToken en -1.
        CPP_nToken = -1
    End Sub

    Public Function nextToken() As String
        If CPP_nToken < UBound(CPP_Token_Data) Then
            CPP_nToken = CPP_nToken + 1
            Return CPP_Token_Data(CPP_nToken)
        Else
            ' Empty means either an empty field or no more tokens: "a,,b" yields "a", "", "b",
            ' then "" on every later call.
            Return String.Empty
        End If
    End Function

End Class
