/*
 * Wraps a native model object in a managed class whose members forward to native entry points
 * through two pointers. The read pointer serves getters, validation, lookups and dumps. The write
 * pointer is checked first by every setter and mutating method, which throw ConstException when it
 * is null. The constructors and the WrapNativePointer factories decide which pointers are set and
 * whether disposal frees the native object. Table and sub-object getters return fresh wrappers
 * around pointers inside the native model and pass this instance as owner. Dispose clears both
 * pointers, so the wrapper cannot reach the native object afterwards.
 */
namespace MIROZO.OpenNURBS {
    using System;
    
    
    public unsafe partial class OnXModel : IOnXModel, IDisposable {
        
        /// <summary>
        /// Write pointer: null for a const wrapper and after disposal, so a null here is what makes
        /// every setter and mutating method throw ConstException.
        /// </summary>
        internal ONX_Model* m_ptr;
        
        /// <summary>
        /// Read pointer: equal to m_ptr for mutable wrappers and the only pointer set for const
        /// ones; getters, IsValid, lookups and dumps pass it to native code.
        /// </summary>
        internal ONX_Model* constNativePtr;
        
        /// <summary>
        /// Keeps the owner object reachable for as long as this wrapper is, because the native
        /// pointer may live inside memory the owner controls.
        /// </summary>
        internal object m_pOwnerObject;
        
        /// <summary>
        /// When true, DisposeUnmanaged destroys and deletes the native model. It is cleared after
        /// disposal, so a second dispose frees nothing.
        /// </summary>
        internal bool m_bDoDelete;
        
        /// <summary>
        /// Allocates a new native model and takes ownership: both pointers refer to it and disposal
        /// frees it.
        /// </summary>
        public OnXModel() {
            this.m_bDoDelete = true;
            ONX_Model* modelPointer = Module1.ONX_Model_New();
            this.m_ptr = modelPointer;
            this.constNativePtr = modelPointer;
        }
        
        /// <summary>
        /// Leaves both pointers null so that a derived class can attach a native object later
        /// through SetNativePointers. The ValueType argument is not read, and m_bDoDelete keeps its
        /// default of false.
        /// </summary>
        protected OnXModel(System.ValueType s) {
            this.m_ptr = null;
            this.constNativePtr = null;
        }
        
        /// <summary>
        /// Const wrapper: only the read pointer is set, so writes throw ConstException and disposal
        /// never frees the object, whatever the owner does.
        /// </summary>
        internal OnXModel(ONX_Model* ptr, object owner) {
            this.constNativePtr = ptr;
            this.m_ptr = null;
            this.m_bDoDelete = false;
            this.m_pOwnerObject = owner;
        }
        
        /// <summary>
        /// Mutable wrapper with no owner; handleDelete decides whether disposal frees the native
        /// object.
        /// </summary>
        internal OnXModel(ONX_Model* ptr, bool handleDelete) {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.constNativePtr = ptr;
            this.m_pOwnerObject = null;
        }
        
        /// <summary>
        /// Mutable wrapper that also holds an owner reference, used when the native model lives
        /// inside another managed object's memory.
        /// </summary>
        internal OnXModel(ONX_Model* ptr, bool handleDelete, object owner) {
            this.m_bDoDelete = handleDelete;
            this.m_ptr = ptr;
            this.constNativePtr = ptr;
            this.m_pOwnerObject = owner;
        }
        
        /// <summary>
        /// After this call, disposal leaves the native model alive, so whoever took ownership must
        /// free it.
        /// </summary>
        internal virtual void ReleaseOwnership() {
            this.m_bDoDelete = false;
        }
        
        /// <summary>
        /// Replaces both pointers with no checks and leaves m_bDoDelete unchanged. Passing null for
        /// ptr with a non-null cptr yields a read-only wrapper.
        /// </summary>
        internal void SetPointers(ONX_Model* cptr, ONX_Model* ptr) {
            this.constNativePtr = cptr;
            this.m_ptr = ptr;
        }
        
        protected void SetDoDeleteFlag(bool on) {
            this.m_bDoDelete = on;
        }
        
        /// <summary>
        /// Attaches a native object only to a wrapper that has none yet and only when ptr is
        /// non-zero, and otherwise returns false with nothing changed. For example, a second call
        /// after a successful one returns false. With bConstOnly true only the read pointer is set,
        /// so setters then throw ConstException.
        /// </summary>
        protected bool SetNativePointers(IntPtr ptr, bool bConstOnly) {
            if ((((this.constNativePtr == null) 
                        && (this.m_ptr == null)) 
                        && (ptr != IntPtr.Zero))) {
                this.constNativePtr = (ONX_Model*)ptr;
                if ((bConstOnly == false)) {
                    this.m_ptr = (ONX_Model*)ptr;
                }
                return true;
            }
            return false;
        }
        
        protected void SetOwnerReference(object owner) {
            this.m_pOwnerObject = owner;
        }
        
        /// <summary>
        /// Exposes the read pointer because it is set for const and mutable wrappers alike; after
        /// disposal it is IntPtr.Zero.
        /// </summary>
        public System.IntPtr InternalPointer {
            get {
                return (IntPtr)constNativePtr;
            }
        }
        
        /// <summary>
        /// Returns null for a zero pointer. A const wrapper ignores doDelete, never
        /// deletes and cannot be modified.
        /// </summary>
        public static OnXModel WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete, object owner) {
            if ((ptr == IntPtr.Zero)) {
                return null;
            }
            // The const path goes through the owner constructor, which never sets m_ptr or the
            // delete flag, so doDelete is dropped here.
            if ((isConst == true)) {
                return new OnXModel((ONX_Model*)ptr, owner);
            }
            return new OnXModel((ONX_Model*)ptr, doDelete, owner);
        }
        
        /// <summary>
        /// Same as the overload above but with a null owner, so nothing extra keeps the pointer's
        /// source reachable.
        /// </summary>
        public static OnXModel WrapNativePointer(IntPtr ptr, bool isConst, bool doDelete) {
            if ((ptr == IntPtr.Zero)) {
                return null;
            }
            if ((isConst == true)) {
                return new OnXModel((ONX_Model*)ptr, null);
            }
            return new OnXModel((ONX_Model*)ptr, doDelete, null);
        }
        
        /// <summary>
        /// Getter reads through the read pointer and works on const wrappers; the setter needs the
        /// write pointer.
        /// </summary>
        public int m_3dm_file_version {
            get {
                return Module1.ONX_Model_get_m_3dm_file_version(constNativePtr);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_3dm_file_version");
                }
                Module1.ONX_Model_set_m_3dm_file_version(natPtr, value);
            }
        }
        
        public int m_3dm_opennurbs_version {
            get {
                return Module1.ONX_Model_get_m_3dm_opennurbs_version(constNativePtr);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_3dm_opennurbs_version");
                }
                Module1.ONX_Model_set_m_3dm_opennurbs_version(natPtr, value);
            }
        }
        
        /// <summary>
        /// Interface access always wraps the read pointer with the two-argument form, the same form
        /// the public getter uses for const wrappers, even when this model is mutable.
        /// </summary>
        IOn3dmProperties IOnXModel.m_properties {
            get {
                return new On3dmProperties(Module1.ONX_Model_get_m_properties(constNativePtr), this);
            }
        }
        
        /// <summary>
        /// Returns a const-style wrapper when this model is const. Otherwise it wraps the writable
        /// pointer with false in the delete position, so the returned object does not free memory
        /// belonging to this model. Passing this as owner keeps the model alive while the result is
        /// in use.
        /// </summary>
        public On3dmProperties m_properties {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new On3dmProperties(Module1.ONX_Model_get_m_properties(constNativePtr), this);
                }
                return new On3dmProperties(Module1.ONX_Model_get_m_properties(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_properties");
                }
                // A null value throws NullReferenceException on value.m_cptr before any native
                // call.
                Module1.ONX_Model_set_m_properties(natPtr, value.m_cptr);
            }
        }
        
        IOn3dmSettings IOnXModel.m_settings {
            get {
                return new On3dmSettings(Module1.ONX_Model_get_m_settings(constNativePtr), this);
            }
        }
        
        public On3dmSettings m_settings {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new On3dmSettings(Module1.ONX_Model_get_m_settings(constNativePtr), this);
                }
                return new On3dmSettings(Module1.ONX_Model_get_m_settings(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_settings");
                }
                // The settings wrapper exposes its pointer as constPtr rather than m_cptr.
                Module1.ONX_Model_set_m_settings(natPtr, value.constPtr);
            }
        }
        
        IArrayOnTextureMapping IOnXModel.m_mapping_table {
            get {
                return new ArrayOnTextureMapping(Module1.ONX_Model_get_m_mapping_table(constNativePtr), this);
            }
        }
        
        public ArrayOnTextureMapping m_mapping_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnTextureMapping(Module1.ONX_Model_get_m_mapping_table(constNativePtr), this);
                }
                return new ArrayOnTextureMapping(Module1.ONX_Model_get_m_mapping_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_mapping_table");
                }
                // Table setters copy contents into this model's own table rather than replacing
                // the table pointer, so wrappers already handed out for that table stay valid.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_mapping_table(natPtr);
                // Skips the copy when value wraps this very table. For example,
                // model.m_mapping_table = model.m_mapping_table gives two wrappers over the same
                // native pointer, so tablePtr equals valuePtr and nothing is assigned.
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_MappingTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnMaterial IOnXModel.m_material_table {
            get {
                return new ArrayOnMaterial(Module1.ONX_Model_get_m_material_table(constNativePtr), this);
            }
        }
        
        public ArrayOnMaterial m_material_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnMaterial(Module1.ONX_Model_get_m_material_table(constNativePtr), this);
                }
                return new ArrayOnMaterial(Module1.ONX_Model_get_m_material_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_material_table");
                }
                // Same self-assignment check as the mapping table: assigning a model's own
                // material table back to it copies nothing.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_material_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_MaterialTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnLinetype IOnXModel.m_linetype_table {
            get {
                return new ArrayOnLinetype(Module1.ONX_Model_get_m_linetype_table(constNativePtr), this);
            }
        }
        
        public ArrayOnLinetype m_linetype_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnLinetype(Module1.ONX_Model_get_m_linetype_table(constNativePtr), this);
                }
                return new ArrayOnLinetype(Module1.ONX_Model_get_m_linetype_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_linetype_table");
                }
                // Copies only when value wraps a different native linetype table from this model's
                // own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_linetype_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_LinetypeTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnLayer IOnXModel.m_layer_table {
            get {
                return new ArrayOnLayer(Module1.ONX_Model_get_m_layer_table(constNativePtr), this);
            }
        }
        
        public ArrayOnLayer m_layer_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnLayer(Module1.ONX_Model_get_m_layer_table(constNativePtr), this);
                }
                return new ArrayOnLayer(Module1.ONX_Model_get_m_layer_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_layer_table");
                }
                // Copies only when value wraps a different native layer table from this model's
                // own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_layer_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_LayerTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnGroup IOnXModel.m_group_table {
            get {
                return new ArrayOnGroup(Module1.ONX_Model_get_m_group_table(constNativePtr), this);
            }
        }
        
        public ArrayOnGroup m_group_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnGroup(Module1.ONX_Model_get_m_group_table(constNativePtr), this);
                }
                return new ArrayOnGroup(Module1.ONX_Model_get_m_group_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_group_table");
                }
                // Copies only when value wraps a different native group table from this model's
                // own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_group_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_GroupTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnFont IOnXModel.m_font_table {
            get {
                return new ArrayOnFont(Module1.ONX_Model_get_m_font_table(constNativePtr), this);
            }
        }
        
        public ArrayOnFont m_font_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnFont(Module1.ONX_Model_get_m_font_table(constNativePtr), this);
                }
                return new ArrayOnFont(Module1.ONX_Model_get_m_font_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_font_table");
                }
                // Copies only when value wraps a different native font table from this model's
                // own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_font_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_FontTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnDimStyle IOnXModel.m_dimstyle_table {
            get {
                return new ArrayOnDimStyle(Module1.ONX_Model_get_m_dimstyle_table(constNativePtr), this);
            }
        }
        
        public ArrayOnDimStyle m_dimstyle_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnDimStyle(Module1.ONX_Model_get_m_dimstyle_table(constNativePtr), this);
                }
                return new ArrayOnDimStyle(Module1.ONX_Model_get_m_dimstyle_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_dimstyle_table");
                }
                // Copies only when value wraps a different native dimension style table from this
                // model's own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_dimstyle_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_DimStyleTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnXModel_RenderLight IOnXModel.m_light_table {
            get {
                return new ArrayOnXModel_RenderLight(Module1.ONX_Model_get_m_light_table(constNativePtr), this);
            }
        }
        
        public ArrayOnXModel_RenderLight m_light_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnXModel_RenderLight(Module1.ONX_Model_get_m_light_table(constNativePtr), this);
                }
                return new ArrayOnXModel_RenderLight(Module1.ONX_Model_get_m_light_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_light_table");
                }
                // Unlike the other table setters, this passes value's pointer straight to a native
                // setter with no comparison against the current table.
                Module1.ONX_Model_set_m_light_table(natPtr, value.m_cptr);
            }
        }
        
        IArrayOnHatchPattern IOnXModel.m_hatch_pattern_table {
            get {
                return new ArrayOnHatchPattern(Module1.ONX_Model_get_m_hatch_pattern_table(constNativePtr), this);
            }
        }
        
        public ArrayOnHatchPattern m_hatch_pattern_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnHatchPattern(Module1.ONX_Model_get_m_hatch_pattern_table(constNativePtr), this);
                }
                return new ArrayOnHatchPattern(Module1.ONX_Model_get_m_hatch_pattern_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_hatch_pattern_table");
                }
                // Copies only when value wraps a different native hatch pattern table from this
                // model's own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_hatch_pattern_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_HatchPatternTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnInstanceDefinition IOnXModel.m_idef_table {
            get {
                return new ArrayOnInstanceDefinition(Module1.ONX_Model_get_m_idef_table(constNativePtr), this);
            }
        }
        
        public ArrayOnInstanceDefinition m_idef_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnInstanceDefinition(Module1.ONX_Model_get_m_idef_table(constNativePtr), this);
                }
                return new ArrayOnInstanceDefinition(Module1.ONX_Model_get_m_idef_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_idef_table");
                }
                // Copies only when value wraps a different native instance definition table from
                // this model's own.
                var valuePtr = value.m_cptr;
                var tablePtr = Module1.ONX_Model_get_m_idef_table(natPtr);
                if ((tablePtr != valuePtr)) {
                    Module1.ONX_Model_IDefTable_op_assign(tablePtr, valuePtr);
                }
            }
        }
        
        IArrayOnXModel_Object IOnXModel.m_object_table {
            get {
                return new ArrayOnXModel_Object(Module1.ONX_Model_get_m_object_table(constNativePtr), this);
            }
        }
        
        public ArrayOnXModel_Object m_object_table {
            get {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    return new ArrayOnXModel_Object(Module1.ONX_Model_get_m_object_table(constNativePtr), this);
                }
                return new ArrayOnXModel_Object(Module1.ONX_Model_get_m_object_table(natPtr), false, this);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_object_table");
                }
                // Like the light table, this hands value's pointer to a native setter with no
                // self-assignment comparison.
                Module1.ONX_Model_set_m_object_table(natPtr, value.m_cptr);
            }
        }
        
        /// <summary>
        /// Read-only and available on const wrappers, because it uses the read pointer.
        /// </summary>
        public ulong m_file_length_big {
            get {
                return Module1.ONX_Model_get_m_file_length_big(constNativePtr);
            }
        }
        
        /// <summary>
        /// Converts the unsigned length to long. In the default unchecked context a length above
        /// long.MaxValue comes out negative; for example 2^63 becomes long.MinValue.
        /// </summary>
        public long m_file_length {
            get {
                return (long)m_file_length_big;
            }
        }
        
        /// <summary>
        /// Makes the tables consistent before writing: indices, ids, a default layer.
        /// </summary>
        public void Polish() {
            // Polishing changes the model, so a const wrapper throws here before reaching native
            // code.
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "Polish");
            }
            Module1.ONX_Model_Polish(natPtr);
        }
        
        /// <summary>
        /// Readable on any wrapper; setting it requires the write pointer.
        /// </summary>
        public int m_crc_error_count {
            get {
                return Module1.ONX_Model_get_m_crc_error_count(constNativePtr);
            }
            set {
                var natPtr = m_ptr;
                if ((natPtr == null)) {
                    throw new ConstException("OnXModel", "property_m_crc_error_count");
                }
                Module1.ONX_Model_set_m_crc_error_count(natPtr, value);
            }
        }
        
        /// <summary>
        /// Runs the native Destroy but leaves both pointers and the delete flag unchanged. A later
        /// owned disposal therefore calls Destroy again before deleting.
        /// </summary>
        public void Destroy() {
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "Destroy");
            }
            Module1.ONX_Model_Destroy(natPtr);
        }
        
        /// <summary>
        /// The archive is taken by ref but never reassigned; only its m_ptr is passed. No error log
        /// is given to the native reader.
        /// </summary>
        public bool Read(ref OnBinaryArchive archive) {
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "Read");
            }
            var binaryArchivePtr = archive.m_ptr;
            return Module1.ONX_Model_Read(natPtr, binaryArchivePtr, null);
        }
        
        /// <summary>
        /// error_log is optional: null becomes a null log pointer, otherwise the reader writes its
        /// messages into that log's native object.
        /// </summary>
        public bool Read(ref OnBinaryArchive archive, OnTextLog error_log) {
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "Read");
            }
            var binaryArchivePtr = archive.m_ptr;
            ON_TextLog* textLogPtr = null;
            textLogPtr = null;
            if ((error_log != null)) {
                textLogPtr = error_log.m_ptr;
            }
            return Module1.ONX_Model_Read(natPtr, binaryArchivePtr, textLogPtr);
        }
        
        /// <summary>
        /// Passes a fixed version argument of 5 and null for the last two native arguments.
        /// </summary>
        public bool Write(OnBinaryArchive archive) {
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "Write");
            }
            var binaryArchivePtr = archive.m_ptr;
            return Module1.ONX_Model_Write_1(natPtr, binaryArchivePtr, 5, null, null);
        }
        
        /// <summary>
        /// Same as the overload above, except that the caller chooses the version passed to native
        /// Write.
        /// </summary>
        public bool Write(OnBinaryArchive archive, int version) {
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "Write");
            }
            var binaryArchivePtr = archive.m_ptr;
            return Module1.ONX_Model_Write_1(natPtr, binaryArchivePtr, version, null, null);
        }
        
        /// <summary>
        /// Validation only reads, so it uses the read pointer and works on const wrappers; no log
        /// pointer is passed.
        /// </summary>
        public bool IsValid() {
            return Module1.ONX_Model_IsValid(constNativePtr, null);
        }
        
        /// <summary>
        /// A null text_log is allowed and becomes a null log pointer.
        /// </summary>
        public bool IsValid(OnTextLog text_log) {
            ON_TextLog* textLogPtr = null;
            textLogPtr = null;
            if ((text_log != null)) {
                textLogPtr = text_log.m_ptr;
            }
            return Module1.ONX_Model_IsValid(constNativePtr, textLogPtr);
        }
        
        /// <summary>
        /// Fills the caller's material in place through its native pointer and never reassigns the
        /// ref. It needs only the read pointer, so it works on const wrappers.
        /// </summary>
        public void GetRenderMaterial(int object_index, ref OnMaterial material) {
            Module1.ONX_Model_GetRenderMaterial_1(constNativePtr, object_index, material.m_ptr);
        }
        
        /// <summary>
        /// The cast requires the concrete On3dmObjectAttributes type and throws
        /// InvalidCastException otherwise; a null attributes throws NullReferenceException on
        /// m_cptr.
        /// </summary>
        public void GetRenderMaterial(IOn3dmObjectAttributes attributes, ref OnMaterial material) {
            On3dmObjectAttributes attributesConverted = ((On3dmObjectAttributes)(attributes));
            Module1.ONX_Model_GetRenderMaterial_2(constNativePtr, attributesConverted.m_cptr, material.m_ptr);
        }
        
        /// <summary>
        /// Fills the caller's linetype in place through its native pointer; it works on const
        /// wrappers because it uses the read pointer.
        /// </summary>
        public void GetLinetype(int object_index, ref OnLinetype linetype) {
            Module1.ONX_Model_GetLinetype_1(constNativePtr, object_index, linetype.m_ptr);
        }
        
        /// <summary>
        /// Same cast rule as GetRenderMaterial: other IOn3dmObjectAttributes implementations throw
        /// InvalidCastException.
        /// </summary>
        public void GetLinetype(IOn3dmObjectAttributes attributes, ref OnLinetype linetype) {
            On3dmObjectAttributes attributesConverted = ((On3dmObjectAttributes)(attributes));
            Module1.ONX_Model_GetLinetype_2(constNativePtr, attributesConverted.m_cptr, linetype.m_ptr);
        }
        
        /// <summary>
        /// Each dump method reads through the read pointer and needs a non-null log, because
        /// arg1.m_ptr throws NullReferenceException on null.
        /// </summary>
        public void Dump(OnTextLog arg1) {
            Module1.ONX_Model_Dump(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpSummary(OnTextLog arg1) {
            Module1.ONX_Model_DumpSummary(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpBitmapTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpBitmapTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpTextureMappingTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpTextureMappingTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpMaterialTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpMaterialTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpLinetypeTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpLinetypeTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpLayerTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpLayerTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpLightTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpLightTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpGroupTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpGroupTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpFontTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpFontTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpDimStyleTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpDimStyleTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpHatchPatternTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpHatchPatternTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpIDefTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpIDefTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpObjectTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpObjectTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpHistoryRecordTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpHistoryRecordTable(constNativePtr, arg1.m_ptr);
        }
        
        public void DumpUserDataTable(OnTextLog arg1) {
            Module1.ONX_Model_DumpUserDataTable(constNativePtr, arg1.m_ptr);
        }
        
        /// <summary>
        /// Needs the write pointer, so a const wrapper throws ConstException.
        /// </summary>
        public void DestroyCache() {
            var natPtr = m_ptr;
            if ((natPtr == null)) {
                throw new ConstException("OnXModel", "DestroyCache");
            }
            Module1.ONX_Model_DestroyCache(natPtr);
        }
        
        /// <summary>
        /// Releases the native object and then suppresses finalization for this instance.
        /// </summary>
        private void DisposeHandlesOnly()
        {
          DisposeUnmanaged();
          GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Frees only when a write pointer exists, this wrapper owns the object and native shutdown
        /// has not started. Const wrappers have a null m_ptr, so they never free. The native
        /// Destroy runs before the memory is deleted.
        /// </summary>
        private unsafe void DisposeUnmanaged()
        {
          ONX_Model* ptr = m_ptr;
          if (ptr != null && m_bDoDelete && !Module1.g_InShutDown)
          {
            Module1.ONX_Model_Destroy(ptr);
            Module1.delete(ptr);
          }
          // Clearing the flag and both pointers makes repeated disposal do nothing. Any later
          // getter passes a null pointer to native code.
          m_bDoDelete = false;
          m_ptr = null;
          constNativePtr = null;
        }

        /// <summary>
        /// Both branches release the native object; only the disposing branch also suppresses
        /// finalization.
        /// </summary>
        protected virtual void Dispose(bool disposing) {
            if (disposing) {
                DisposeHandlesOnly();
            }
            else {
                DisposeUnmanaged();
            }
        }
        
        /// <summary>
        /// Dispose(true) has already suppressed finalization; the second SuppressFinalize call
        /// changes nothing.
        /// </summary>
        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
