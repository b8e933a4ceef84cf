namespace MIROZO.OpenNURBS.ValueTypes
{
  /// <summary>
  /// Components copied out of a native vector, in the native layout.
  /// </summary>
  public struct Vector2d { public double X, Y; }
  public struct Vector3d { public double X, Y, Z; }
  public struct Vector3f { public float X, Y, Z; }
}
