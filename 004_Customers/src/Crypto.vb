' Declared only as the type of Module1's unused field mcrpto.
Public Class Crypto
End Class
