' SHA-3 digest sizes; each member's value equals its bit length.
Namespace SHA3
Public Enum SHA3Bitsize
    SHA128 = 128
    SHA224 = 224
    SHA256 = 256
    SHA384 = 384
    SHA512 = 512
End Enum
End Namespace
