namespace MIROZO.OpenNURBS.ValueTypes
{
  /// <summary>
  /// Coordinates copied out of a native point; laid out as the native point, so a pointer to it can
  /// be handed to native code.
  /// </summary>
  public struct Point2d { public double X, Y; }
  public struct Point2f { public float X, Y; }
  public struct Point3d { public double X, Y, Z; }
  public struct Point3f { public float X, Y, Z; }
  public struct Point4d { public double X, Y, Z, W; }
}
