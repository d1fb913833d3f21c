''' <summary>
''' Contract for a type exposing a parameterless Initialize setup step; Friend keeps it visible only
''' inside this assembly.
''' </summary>
Friend Interface IInitializable

    Sub Initialize()

End Interface
