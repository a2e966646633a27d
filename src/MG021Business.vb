Imports Common

''' <summary>
''' MG021_申込一式_CAB（一括）(ビジネスロジック)
''' </summary>
Public Class MG021Business

End Class
