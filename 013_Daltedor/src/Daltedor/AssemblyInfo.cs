using System.Runtime.CompilerServices;

// tests/CsTests drive the device jobs through the program's own (internal) classes
[assembly: InternalsVisibleTo("CsTests")]
