''' <summary>
''' Chooses a language; None is 10, set apart from the language values 0 and 1.
''' </summary>
Public Enum enmLanguage
    Farsi_Iran = 0
    English_US = 1
    None = 10
End Enum
