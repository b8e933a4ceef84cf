// Part of the replacement of the native openNURBS layer: mass properties, intersections and evaluators.
using System;

static unsafe partial class OnNative
{
    public static ON_MassProperties* ON_MassProperties_New() => throw new NotImplementedException();
    public static ON_MassProperties* ON_MassProperties_Internal_ON_MassProperties(ON_MassProperties* a) => throw new NotImplementedException();
    public static void ON_MassProperties_Dtor_Delete(ON_MassProperties* a) => throw new NotImplementedException();
    public static void ON_MassProperties_New_Create(ON_MassProperties* a) => throw new NotImplementedException();
    public static void ON_MassProperties_Dump(ON_MassProperties* a, ON_TextLog* b) => throw new NotImplementedException();
    public static double ON_MassProperties_Length(ON_MassProperties* a) => throw new NotImplementedException();
    public static double ON_MassProperties_Area(ON_MassProperties* a) => throw new NotImplementedException();
    public static double ON_MassProperties_Volume(ON_MassProperties* a) => throw new NotImplementedException();
    public static ON_Matrix* ON_MassProperties_Internal_WorldCoordIntertiaMatrix(ON_MassProperties* a, ON_Matrix* b) => throw new NotImplementedException();
    public static ON_Matrix* ON_MassProperties_Internal_CentroidCoordIntertiaMatrix(ON_MassProperties* a, ON_Matrix* b) => throw new NotImplementedException();
    public static void ON_MassProperties_Centroid(ON_MassProperties* a, ON_3dPoint* b) => throw new NotImplementedException();
    public static void ON_MassProperties_WorldCoordFirstMoments(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static void ON_MassProperties_WorldCoordSecondMoments(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static void ON_MassProperties_WorldCoordMomentsOfInertia(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static void ON_MassProperties_WorldCoordRadiiOfGyration(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static bool ON_MassProperties_WorldCoordPrincipalMoments(ON_MassProperties* a, ref double b, ON_3dVector* c, ref double d, ON_3dVector* e, ref double f, ON_3dVector* g) => throw new NotImplementedException();
    public static void ON_MassProperties_CentroidCoordSecondMoments(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static void ON_MassProperties_CentroidCoordMomentsOfInertia(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static void ON_MassProperties_CentroidCoordRadiiOfGyration(ON_MassProperties* a, ON_3dVector* b) => throw new NotImplementedException();
    public static bool ON_MassProperties_CentroidCoordPrincipalMoments(ON_MassProperties* a, ref double b, ON_3dVector* c, ref double d, ON_3dVector* e, ref double f, ON_3dVector* g) => throw new NotImplementedException();
    public static ON_X_EVENT* ON_X_EVENT_XEventConstruct(ON_X_EVENT* a) => throw new NotImplementedException();
    public static void ON_X_EVENT_XEventDump(ON_X_EVENT* a, ON_TextLog* b) => throw new NotImplementedException();
    public static bool ON_X_EVENT_XEventIsValid(ON_X_EVENT* a, ON_TextLog* b, double c, double d, ON_Curve* e, ON_Interval* f, ON_Curve* g, ON_Interval* h, ON_Surface* i, ON_Interval* j, ON_Interval* k) => throw new NotImplementedException();
    public static void ON_X_EVENT_XEventCopyEventPart(ON_X_EVENT* a, int b, ON_X_EVENT* c, int d) => throw new NotImplementedException();
    public static double ON_X_EVENT_XEventIntersectionTolerance(double a) => throw new NotImplementedException();
    public static double ON_X_EVENT_XEventOverlapTolerance(double a, double b) => throw new NotImplementedException();
    public static bool ON_X_EVENT_XEventIsPointEvent(ON_X_EVENT* a) => throw new NotImplementedException();
    public static bool ON_X_EVENT_XEventIsOverlapEvent(ON_X_EVENT* a) => throw new NotImplementedException();
    public static bool ON_X_EVENT_XEventIsCCXEvent(ON_X_EVENT* a) => throw new NotImplementedException();
    public static bool ON_X_EVENT_XEventIsCSXEvent(ON_X_EVENT* a) => throw new NotImplementedException();
    public static bool ON_Evaluator_FiniteDomain(ON_Evaluator* a) => throw new NotImplementedException();
    public static bool ON_Evaluator_Periodic(ON_Evaluator* a, int b) => throw new NotImplementedException();
    public static void ON_Evaluator_Domain(ON_Evaluator* a, int b, ON_Interval* c) => throw new NotImplementedException();
}
