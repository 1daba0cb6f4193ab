Module modRandom


#Region "VB6-Translated Version of Random.bas"
'-------------------------------------------------------------------------------
' Module: Random
'
'   - contains VB6-compatible versions of the "Rnd"- and "Randomize"-functions
'   - a Mersenne Twister RNG (MT19937)
'   - and unsigned Helper-Functions (on Long-Args)
' -------------------------------------------------------------------------------
Dim ix As Long, iy As Long, iz As Long

Public Sub ResetMT()
  Dim I As Long
  For I = 1 To Nuplim
    mt(I) = 0
  Next I
  mti = 0
  mtb = False
  mag01(0) = 0
  mag01(1) = &H0
  mag01(2) = &H0
End Sub

Public Function RndX(Optional ByVal Number As Long = 1) As Double
  If ix = 0 Then ix = 171: iy = 172: iz = 170
  ' Number = 0 returns the previous value again without stepping; a negative Number reseeds from
  ' itself before stepping.
  If Number <> 0 Then
    If Number < 0 Then RandomizeX(Number)
    ix = (171 * ix) Mod 30269
    iy = (172 * iy) Mod 30307
    iz = (170 * iz) Mod 30323
  End If
  Dim rnd_tmp As Double
  ' Each term lies in [0,1), so the sum lies in [0,3) and its fraction in [0,1). From the unseeded
  ' state the first call sums to about 2.8953 and returns 0.8953.
  rnd_tmp = ix / 30269# + iy / 30307# + iz / 30323#
  RndX = rnd_tmp - Int(rnd_tmp)
End Function

Public Sub RandomizeX(Optional ByVal Number As Object = 1)
  Dim Temp As Double: Temp = Math.Abs(Int(Val(Number)))
  ' Values above 2^31 - 1 are reduced modulo 2^31 - 1, e.g. 2147483648 becomes 1.
  If Temp > k2_31b Then Temp = Temp - Int(Temp / k2_31b) * k2_31b
  Dim numInt As Long: numInt = Temp
  ' A zero remainder would keep that generator at 0 forever, since 0 times any multiplier stays 0,
  ' so the start value is used instead.
  ix = numInt Mod 30269: iy = numInt Mod 30307: iz = numInt Mod 30323
  If ix = 0 Then ix = 171
  If iy = 0 Then iy = 172
  If iz = 0 Then iz = 170
End Sub
'-------------------------------------------------------------------------------

' generates a random number on [0,1)-interval
Public Function RndMT() As Double
  ' The largest output, 4294967295, times kMT_2b is about 1 - 1E-12, so 1 is never returned.
  RndMT = genrand_int32() * kMT_2b
End Function

'-------------------------------------------------------------------------------

Private mt(0 To Nuplim) As Long
Private mag01(0 To 2) As Long
Private mti As Long, mtb As Boolean

Private Const k2_8 = 256&
Private Const k2_16 = 65536&
Private Const k2_24 = k2_16 * k2_8  ' 16777216
Private Const k2_31 = 2147483648#
Private Const k2_31Neg = -2147483648#
Private Const k2_31b = 2147483647#
Private Const k2_32 = k2_31 * 2
Private Const k2_32b = 4294967295#

Private Const kShl7 = 128&       ' 2^7 = 128
Private Const kShl15 = 32768&    ' 2^15 = 32768
Private Const kShr1 = 2&         ' = 2
Private Const kShr5 = 32&        ' 2^5 = 32
Private Const kShr6 = 64&        ' 2^6 = 64
Private Const kShr11 = 2048&     ' 2^11 = 2048
Private Const kShr18 = 262144&   ' 2^18 = 262144
Private Const kShr30 = 1073741824&  ' 2^30 = 1073741824

Private Const kDefaultSeed = 5489&

Private Const kMT_1 = 2.3283064370807974E-10  ' 1 / (2^32 - 1)
Private Const kMT_2 = 1 / 4294967296#
Private Const kMT_3 = 1 / 4294967296#

Private Const kMT_res53 = 2 ^ -53
Private Const kMT_Gap = 0.0000000000005
Private Const kMT_Gap2 = 2 * kMT_Gap
Private Const kMT_GapInterval = 1 - kMT_Gap2  ' = 0.999999999999


Private Const kMT_2b = 2.3283064370784694E-10
Private Const kMT_2c = 2.3283064370784694E-10
Private Const kMT_3b = 2.3283064370784694E-10
Private Const kMT_4b = 4.656612874161595E-10
Private Const kMT_5b = 4.656612874156939E-10


' Period parameters
Private Const N As Long = &H270, M As Long = &H18D, MATRIX_A As Long = &H9908B0DF
Private Const UPPER_MASK As Long = &H80000000, LOWER_MASK As Long = &H7FFFFFFF

' UPPER_MASK: most significant w-r bits
' LOWER_MASK: least significant r bits

Private Const kDiffMN = (M - N)

Private Const Nuplim = N - 1
Private Const Muplim = M - 1
Private Const Nplus1 = N + 1
Private Const NuplimLess1 = Nuplim - 1
Private Const NuplimLessM = Nuplim - M    '(N - M) - 1

Private Const EndOfConstVarSection As Byte = 0

#End Region

' generates a random number on [0,0xFFFFFFFF]-interval
Public Function genrand_int32() As Double
  genrand_int32 = genrand_int32SignedLong()
  ' Maps the signed result onto 0..4294967295, e.g. -1 becomes 4294967295.
  If genrand_int32 < 0 Then genrand_int32 = genrand_int32 + k2_32
End Function

Public Function genrand_int32SignedLong() As Long
  Dim y As Long
  ' Treat the default seed as a special case

  If mtb = False Then mti = Nplus1

  ' mtb stays False until init_genrand runs, so mti is forced to N + 1 here and the branch below
  ' seeds with 5489 before the first refill.
  If mti >= N Then ' generate N words at one time
    If mti = Nplus1 Then init_genrand(kDefaultSeed) ' if init_genrand was not called

    ' For k up to N - M - 1 the partner word mt(k + M) has not been rebuilt yet in this refill.
    Dim k As Long: For k = 0 To Nuplim - M
      y = (mt(k) And UPPER_MASK) Or (mt(k + 1) And LOWER_MASK)
      mt(k) = mt(k + M) Xor uDiv(y, kShr1) Xor mag01(y And &H1)
    Next k
    ' This pass reads mt(k + M - N), words already rebuilt by the first loop, so the two loops
    ' must run in this order.
    For k = N - M To NuplimLess1
      y = (mt(k) And UPPER_MASK) Or (mt(k + 1) And LOWER_MASK)
      mt(k) = mt(k + (M - N)) Xor uDiv(y, kShr1) Xor mag01(y And &H1)
    Next k
    ' The last word takes its top bit from itself and its lower bits from mt(0), which is already
    ' new, closing the ring of N words.
    y = (mt(N - 1) And UPPER_MASK) Or (mt(0) And LOWER_MASK)
    mt(N - 1) = mt(M - 1) Xor uDiv(y, kShr1) Xor mag01(y And &H1)

    mti = 0
  End If

  ' The tempering below works on the copy in y; mt(mti) itself stays unchanged.
  y = mt(mti)
  mti = mti + 1

  y = y Xor uDiv(y, kShr11)                          ' y ^= TEMPERING_SHIFT_U(y)
  y = y Xor (uMult(y, kShl7) And &H9D2C5680)         ' y ^= TEMPERING_SHIFT_S(y) & TEMPERING_MASK_B
  y = y Xor (uMult(y, kShl15) And &HEFC60000)        ' y ^= TEMPERING_SHIFT_T(y) & TEMPERING_MASK_C
  genrand_int32SignedLong = y Xor uDiv(y, kShr18)    ' y ^= TEMPERING_SHIFT_L(y)
End Function


' unsigned-helper-functions below:

'--- Initialize mt[N] with a seed
Public Sub init_genrand(ByVal seed As Long)
' This version sets the seed into the internal mt-array,
' and also flags the mtb-boolean to true, to disable the
' firing of the default-seeding-sequence.

  mt(0) = seed And &HFFFFFFFF

  Dim I As Long
  For I = 1 To Nuplim
    ' Each word is derived from the one before, so the loop must run upward from 1.
    Dim mtiM1 As Long: mtiM1 = mt(I - 1)
    mt(I) = uAdd(uMult(1812433253, mtiM1 Xor uDiv(mtiM1, kShr30)), I)
    ' See Knuth TAOCP Vol 2, 3rd Ed, P.106 for multiplier.
  Next
  ' Setting mtb keeps the next genrand_int32SignedLong call from overwriting this seed with the
  ' default one.
  mtb = True
  ' mag01 is indexed by the low bit of y: an odd y mixes MATRIX_A into the new word, an even y
  ' adds nothing.
  mag01(0) = 0: mag01(1) = MATRIX_A
End Sub

Private Function uAdd(ByVal x As Long, ByVal y As Long) As Long
  ' The sum is formed in Double so it cannot overflow, then wrapped into the signed 32-bit range,
  ' e.g. 2147483647 + 1 gives -2147483648.
  Dim XpY As Double: XpY = CDbl(x) + CDbl(y)
  If (XpY < k2_31Neg) Then  ' during add underflow, wrap the number into the signed positive range
    uAdd = k2_32 + XpY
  ElseIf (XpY > k2_31b) Then  ' during add overflow, wrap the number into the signed negative range
    uAdd = XpY - k2_32
  Else  ' else nothing changed during add
    uAdd = XpY
  End If
End Function

' unsigned 32bit-multiplication, done bytewise, the result is wrapped into the signed range
Private Function uMult(ByVal x As Long, ByVal y As Long) As Long
  Dim A As Long: A = (x \ k2_16) Mod k2_8
  Dim B As Long: B = (x \ k2_8) Mod k2_8
  Dim c As Long: c = x Mod k2_8
  Dim D As Long: D = (y \ k2_16) Mod k2_8
  Dim E As Long: E = (y \ k2_8) Mod k2_8
  Dim F As Long: F = y Mod k2_8

  ' Byte columns are multiplied with carries and the top byte is reduced Mod 256, so only the low
  ' 32 bits survive, e.g. 65536 * 65536 gives 0.
  Dim Temp1 As Long: Temp1 = c * F
  Dim Temp2 As Long: Temp2 = B * F + c * E + Temp1 \ k2_8
  Dim Temp3 As Long: Temp3 = A * F + B * E + c * D + Temp2 \ k2_8
  Dim Temp4 As Long: Temp4 = ((x \ k2_24) * F + A * E + B * D + c * (y \ k2_24)) Mod k2_8 + Temp3 \ k2_8
  Dim Temp3Shl16OrTemp2 As Double: Temp3Shl16OrTemp2 = (Temp4 Mod k2_8) * k2_24 + (Temp3 Mod k2_8) * k2_16 + (Temp2 Mod k2_8) * k2_8 + Temp1 Mod k2_8

  If (Temp3Shl16OrTemp2 < k2_31Neg) Then
    uMult = k2_32 + Temp3Shl16OrTemp2
  ElseIf (Temp3Shl16OrTemp2 > k2_31b) Then
    uMult = Temp3Shl16OrTemp2 - k2_32
  Else
    uMult = Temp3Shl16OrTemp2
  End If
End Function

''' <summary>
''' Shifts right as if x were unsigned 32-bit: a negative x gets 2^32 added first, so
''' uDiv(-2147483648, 2) = 1073741824.
''' </summary>
Private Function uDiv(ByVal x As Long, ByVal y As Long) As Long
  If (x < 0) Then ' Check for 2^31 bit in numerator (Will be treated as "minus" in VB)
    uDiv = Fix((k2_32 + x) / y)
  Else
    uDiv = Fix(x / y)
  End If
End Function
' we need a unsigned-Div for the Return-Value of Double here also
Private Function uDiv2(ByVal x As Double, ByVal y As Long) As Double
  If (x < 0) Then ' Check for 2^31 bit in numerator (Will be treated as "minus" in VB)
    uDiv2 = Fix((k2_32 + x) / y)
  Else
    uDiv2 = Fix(x / y)
  End If
End Function

End Module
