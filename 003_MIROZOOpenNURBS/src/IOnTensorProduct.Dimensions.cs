/*
 * Adds three dimension getters to the partial tensor-product interface.
 */
#pragma warning disable 1591

namespace MIROZO.OpenNURBS {
public partial interface IOnTensorProduct{
int DimensionA();
int DimensionB();
int DimensionC();
}}
#pragma warning restore 1591
