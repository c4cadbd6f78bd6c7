''' <summary>
''' A deck's PlayMode. In cross-fader mode (1) a deck that ends fades into the other deck; in
''' single mode it stops.
''' </summary>
Public Enum XPPlayMode
    pmSingle = 0
    pmCrossFader = 1
End Enum
