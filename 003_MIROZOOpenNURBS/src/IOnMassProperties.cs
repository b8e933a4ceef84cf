namespace MIROZO.OpenNURBS {
    using System.Runtime.InteropServices;

    /// <summary>
    /// Interface for ONX_API ON_MassProperties type functionality.
    /// </summary>
    /// 
    public interface IOnMassProperties
    {
        /// <summary>
        /// Whether the results describe a length, an area or a volume; it decides what m_mass
        /// means.
        /// </summary>
        int m_mass_type { get; }
        /// <summary>
        /// The m__reserved members keep the layout the same as the native type and hold no data.
        /// </summary>
        int m__reserved { get; }

        /// <summary>
        /// Each m_bValid flag says whether its group of values was computed; values whose flag is
        /// false must not be read.
        /// </summary>
        bool m_bValidMass { [return: MarshalAs(UnmanagedType.U1)]get; }
        bool m_bValidCentroid { [return: MarshalAs(UnmanagedType.U1)]get; }
        bool m_bValidFirstMoments { [return: MarshalAs(UnmanagedType.U1)]get; }
        bool m_bValidSecondMoments { [return: MarshalAs(UnmanagedType.U1)]get; }
        bool m_bValidProductMoments { [return: MarshalAs(UnmanagedType.U1)]get; }
        /// <summary>
        /// Reserved flags carry no meaning.
        /// </summary>
        bool m__bReserved1 { [return: MarshalAs(UnmanagedType.U1)]get; }
        bool m__bReserved2 { [return: MarshalAs(UnmanagedType.U1)]get; }
        bool m__bReserved3 { [return: MarshalAs(UnmanagedType.U1)]get; }

        /// <summary>
        /// The volume, area or curve length of the shape.
        /// </summary>
        double m_mass { get; }

        /// <summary>
        /// Estimated error of m_mass.
        /// </summary>
        double m_mass_err { get; }

        /// <summary>
        /// When m_mass, m_first_moment[] and m_second_moments[] are computed
        /// relative to an arbitrary point, the results can be enormous.
        /// Add the origin value to get the actual value in global
        /// coordinates. (Used for centroid computations)
        /// </summary>
        double m_x0 { get; }

        /// <summary>
        /// The standard deviation of x0.
        /// </summary>
        double m_x0_err { get; }

        /// <summary>
        /// The y part of the offset; it is added in the same way as m_x0.
        /// </summary>
        double m_y0 { get; }

        /// <summary>
        /// The standard deviation of m_y0.
        /// </summary>
        double m_y0_err { get; }

        /// <summary>
        /// The z part of the offset; it is added in the same way as m_x0.
        /// </summary>
        double m_z0 { get; }

        /// <summary>
        /// The standard deviation of m_z0.
        /// </summary>
        double m_z0_err { get; }

        /// <summary>
        /// The first moments in world coordinates, taken about the world origin.
        /// </summary>
        double m_world_x { get; }

        /// <summary>
        /// The estimated error of m_world_x; each _err member gives the error of the value before
        /// it.
        /// </summary>
        double m_world_x_err { get; }

        double m_world_y { get; }

        double m_world_y_err { get; }

        double m_world_z { get; }

        double m_world_z_err { get; }

        /// <summary>
        /// Second moments in world coordinates; the xx, yy and zz values are only valid when
        /// m_bValidSecondMoments is true.
        /// </summary>
        double m_world_xx { get; }

        double m_world_xx_err { get; }

        double m_world_yy { get; }

        double m_world_yy_err { get; }

        double m_world_zz { get; }

        double m_world_zz_err { get; }

        /// <summary>
        /// Product moments in world coordinates, only valid when m_bValidProductMoments is true.
        /// </summary>
        double m_world_xy { get; }

        double m_world_xy_err { get; }

        double m_world_yz { get; }

        double m_world_yz_err { get; }

        double m_world_zx { get; }

        double m_world_zx_err { get; }

        /// <summary>
        /// Second moments taken about the centroid rather than the world origin.
        /// </summary>
        double m_ccs_xx { get; }
        double m_ccs_xx_err { get; }
        double m_ccs_yy { get; }
        double m_ccs_yy_err { get; }
        double m_ccs_zz { get; }
        double m_ccs_zz_err { get; }

        /// <summary>
        /// Product moments taken about the centroid.
        /// </summary>
        double m_ccs_xy { get; }
        double m_ccs_xy_err { get; }
        double m_ccs_yz { get; }
        double m_ccs_yz_err { get; }
        double m_ccs_zx { get; }
        double m_ccs_zx_err { get; }

        /// <summary>
        /// The reserved values are kept only for layout and are never read as data.
        /// </summary>
        double m__reserved1 { get; }
        double m__reserved2 { get; }
        double m__reserved3 { get; }
        double m__reserved4 { get; }
        double m__reserved5 { get; }
        double m__reserved6 { get; }
        double m__reserved7 { get; }
        double m__reserved8 { get; }

        /// <summary>
        /// Writes all values to the text log given by reference.
        /// </summary>
        void Dump(ref OnTextLog dump);

        /// <summary>
        /// Derived from the first moments divided by the mass, so it depends on m_bValidCentroid.
        /// </summary>
        On3dPoint Centroid();

        /// <summary>
        /// Gives m_mass when the results describe a curve length.
        /// </summary>
        double Length();

        /// <summary>
        /// Get the area of the shape.
        /// </summary>
        /// 
        /// <returns>
        /// The area, volume, or curve length.
        /// </returns>
        /// 
        /// <since>5.0</since>
        double Area();

        /// <summary>
        /// Get the volume of the shape.
        /// </summary>
        /// 
        /// <returns>
        /// The area, volume, or curve length.
        /// </returns>
        /// 
        /// <since>5.0</since>
        double Volume();

        /// <summary>
        /// The x, y and z first moments gathered into one vector.
        /// </summary>
        On3dVector WorldCoordFirstMoments();

        /// <summary>
        /// The second moments are the same as the Inertia
        /// tensor when the density is constant.
        /// </summary>
        /// 
        /// <returns>The second moments.</returns>
        /// 
        /// <since>5.0</since> 
        On3dVector WorldCoordSecondMoments();

        /// <summary>
        /// Get the moments of inertia computed in world coordinates.
        /// </summary>
        /// 
        /// <returns>
        /// The resulting moments of inertia. 
        /// </returns>
        On3dVector WorldCoordMomentsOfInertia();

        /// <since>5.0</since> 
        On3dVector WorldCoordRadiiOfGyration();

        /// <summary>
        /// The world inertia tensor as a 3x3 matrix.
        /// </summary>
        OnMatrix WorldCoordIntertiaMatrix();
        /// <summary>
        /// Fills the matrix passed in and returns it, so the caller can reuse storage.
        /// </summary>
        OnMatrix WorldCoordIntertiaMatrix(OnMatrix matrix);

        /// <summary>
        /// Returns the principal moments pxx, pyy and pzz with their axes; false means they could
        /// not be found.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool WorldCoordPrincipalMoments(ref double pxx, ref On3dVector Ax,
                                        ref double pyy, ref On3dVector Ay,
                                        ref double pzz, ref On3dVector Az);

        /// <summary>
        /// The same quantities as the world versions, but taken about the centroid.
        /// </summary>
        On3dVector CentroidCoordSecondMoments();

        /// <summary>
        /// Moments of inertia and radii of gyration taken about the centroid axes.
        /// </summary>
        On3dVector CentroidCoordMomentsOfInertia();
        On3dVector CentroidCoordRadiiOfGyration();

        /// <summary>
        /// The centroid inertia tensor; the overload that takes a matrix fills the one supplied.
        /// </summary>
        OnMatrix CentroidCoordIntertiaMatrix();
        OnMatrix CentroidCoordIntertiaMatrix(OnMatrix matrix);

        /// <summary>
        /// Gives the principal moments and axes about the centroid; false means the computation
        /// failed.
        /// </summary>
        [return: MarshalAs(UnmanagedType.U1)]
        bool CentroidCoordPrincipalMoments(ref double pxx, ref On3dVector Ax,
                                           ref double pyy, ref On3dVector Ay,
                                           ref double pzz, ref On3dVector Az);
    }
}
