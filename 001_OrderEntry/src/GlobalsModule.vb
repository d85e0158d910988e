''' <summary>
''' Shared integer codes pick American or European exercise and the Black-Scholes or Cox-Ross model,
''' beside tolerance and iteration caps; all are reassignable Public fields.
''' </summary>
Module GlobalsModule

#Region " Classic American or Classic European options valuations "
    Public AMERICAN As Integer = 1
    Public EURPOEAN As Integer = 2
#End Region

#Region " Parameters for Black Scholes and Cox Ross Rubenstein "
    Public BLACK_SCHOLES As Integer = 1
    Public COX_ROSS As Integer = 2
#End Region

#Region " Iteration limits "
    Public ITERATION_LIMIT As Double = 0.0001
    Public COX_ROSS_IMPL_VOLATALITY_DELTA As Double = 0.0001
    Public COX_ROSS_IMPL_VOLATALITY_ITERATIONS As Double = 1000
#End Region

End Module
