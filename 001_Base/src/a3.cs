/// <summary>
/// Declares a handler type that receives one a3 value and returns nothing.
/// </summary>
public delegate void ArgsHandler(a3 args);
