/*
 * Main runs in a fixed order. The material and layer tables are filled first, because objects
 * refer to them by index. Polish comes before Write. Each file handle is opened with OpenFile and
 * closed with CloseFile around one archive. Add wraps a geometry with attributes and appends it to
 * the object table. The read-back half works only through interfaces and casts on a fresh model,
 * so it reports what the file holds.
 */
using System;
using MIROZO.OpenNURBS;

// Builds a model (a quad mesh with a material on a layer, and a NURBS curve), writes it as 3dm,
// reads it back and prints what it holds. Argument: the file to write (default model.3dm).
static class Program
{
    static void Main(string[] args)
    {
        string path = args.Length > 0 ? args[0] : "model.3dm";
        var model = new OnXModel();

        var material = new OnMaterial();
        // Index 0 is the position this material takes in the empty table; Add stores the same
        // number in the mesh's attributes.
        material.m_material_index = 0;
        material.m_material_name = "red";
        material.m_diffuse = new OnColor(200, 30, 30);
        model.m_material_table.Append(material);

        var layer = new OnLayer();
        layer.SetLayerIndex(0);
        layer.SetLayerName("shapes");
        model.m_layer_table.Append(layer);

        // a unit square: 4 vertices with texture coordinates, one quad
        var mesh = new OnMesh(1, 4, false, true);
        for (int i = 0; i < 4; i++)
        {
            // Vertex i goes to (i % 2, i / 2): 0 → (0,0), 1 → (1,0), 2 → (0,1), 3 → (1,1). Its
            // texture coordinates reuse the same values.
            mesh.SetVertex(i, i % 2, i / 2, 0);
            mesh.SetTextureCoord(i, i % 2, i / 2);
        }
        // The order 0,1,3,2 walks around the square's boundary; 0,1,2,3 would cross it diagonally.
        mesh.SetQuad(0, 0, 1, 3, 2);
        mesh.ComputeVertexNormals();
        Add(model, mesh, "square", 0);

        // a cubic curve through 4 control points
        var curve = OnNurbsCurve.New(3, false, 4, 4);
        // The control points (0,0), (1,1), (2,0) and (3,1) form a zigzag.
        for (int i = 0; i < 4; i++) curve.SetCV(i, new On3dPoint(i, i % 2, 0));
        curve.MakeClampedUniformKnotVector();
        // Material -1 gives the curve no object material, so Add skips SetMaterialSource.
        Add(model, curve, "wave", -1);

        model.Polish();
        OnFileHandle fp = OnUtil.OpenFile(path, "wb");
        bool ok = model.Write(new OnBinaryFile(IOn.archive_mode.write3dm, fp), 4);
        OnUtil.CloseFile(fp);
        Console.WriteLine((ok ? "wrote " : "errors while writing ") + path);

        var back = new OnXModel();
        fp = OnUtil.OpenFile(path, "rb");
        // The archive is kept in a variable because Read takes it by ref.
        OnBinaryArchive archive = new OnBinaryFile(IOn.archive_mode.read3dm, fp);
        back.Read(ref archive);
        OnUtil.CloseFile(fp);
        Console.WriteLine("version " + back.m_3dm_file_version + ", " + back.m_file_length + " bytes");
        for (int i = 0; i < back.m_material_table.Count(); i++)
            Console.WriteLine("material " + i + ": " + back.m_material_table[i].m_material_name);
        for (int i = 0; i < back.m_layer_table.Count(); i++)
            Console.WriteLine("layer " + i + ": " + back.m_layer_table[i].m_name);
        for (int i = 0; i < back.m_object_table.Count(); i++)
        {
            IOnXModel_Object o = back.m_object_table[i];
            string text = "object " + i + " \"" + o.m_attributes.m_name + "\" on layer " + o.m_attributes.m_layer_index
                + ", material " + o.m_attributes.m_material_index + ": ";
            // ConstCast gives null for an object of another class; the if/else below tries the
            // mesh first.
            IOnMesh m = OnMesh.ConstCast(o.m_object);
            IOnNurbsCurve c = OnNurbsCurve.ConstCast(o.m_object);
            if (m != null) text += "mesh, " + m.VertexCount() + " vertices, " + m.FaceCount() + " faces, " + m.m_T.Count() + " texture coordinates";
            else if (c != null) text += "NURBS curve, degree " + c.Degree() + ", " + c.CVCount() + " control points";
            Console.WriteLine(text);
        }
    }

    static void Add(OnXModel model, OnObject geometry, string name, int material)
    {
        var o = new OnXModel_Object();
        o.m_object = geometry;
        var a = new On3dmObjectAttributes();
        a.m_name = name;
        a.m_layer_index = 0;
        a.m_material_index = material;
        if (material >= 0) a.SetMaterialSource(IOn.object_material_source.material_from_object);
        o.m_attributes = a;
        model.m_object_table.Append(o);
    }
}
